using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;

namespace ExpenseApplication
{
	public partial class EmployeeExpenses : System.Windows.Forms.UserControl
	{
		public EmployeeExpenses()
		{
			// InitializeComponent never assigns this, so Dispose skips it.
			components = null;

			//This call is required by the Windows.Forms Designer.
			InitializeComponent();

			//Set up our very simple layout rules...
			ExpenseEditor.Left = 0;
			// Anchoring keeps the editor stretched from this width as the panel resizes.
			ExpenseEditor.Width = this.Width;
		}

		public void Loaded(IExpenseForm ExpenseForm)
		{
			m_ExpenseForm = ExpenseForm;
		}

		public ArrayList RowData
		{
			get
			{
				// Throws if the editor holds a list that is not an ArrayList.
				return (ArrayList)ExpenseEditor.RowData;
			}
			set
			{
				ExpenseEditor.RowData = value;
			}
		}

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		
		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.ExpenseEditor = new ExpenseEditorCore();
			this.SuspendLayout();
			// 
			// ExpenseEditor
			// 
			this.ExpenseEditor.Anchor = (AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right);
			this.ExpenseEditor.Location = new System.Drawing.Point(0, 0);
			this.ExpenseEditor.Name = "ExpenseEditor";
			this.ExpenseEditor.Size = new System.Drawing.Size(664, 296);
			this.ExpenseEditor.TabIndex = 20;
			// 
			// EmployeeExpenses
			// 
			this.Controls.AddRange(new System.Windows.Forms.Control[] {this.ExpenseEditor});
			this.Name = "EmployeeExpenses";
			this.Size = new System.Drawing.Size(664, 296);
			this.ResumeLayout(false);
		}
		#endregion

	}
}
