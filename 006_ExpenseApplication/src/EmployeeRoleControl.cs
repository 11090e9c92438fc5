/*
 * Builds a narrow vertical button bar for the employee role, and through the IExpenseForm passed
 * to Loaded it swaps the form's main panel and header. Loaded and the Reports button both load the
 * selector panel and fill it with fixed report rows. Edit loads the expense editor with one row
 * per day for a week, and Logout asks the form to close the application. Loaded must run before
 * any click, because every handler reads m_ExpenseForm.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using ExpenseApplication;

namespace ExpenseApplication
{
	public class EmployeeRoleControl : System.Windows.Forms.UserControl, IRoleController
	{
		private System.Windows.Forms.Button New;
		private System.Windows.Forms.Button Logout;
		private System.Windows.Forms.Button Edit;
		private System.Windows.Forms.Button Selector;
		private System.Windows.Forms.Button View;
	
		/// <summary>
		/// The buttons in top-to-bottom display order; the resize handler places them by this index
		/// and ignores their designer locations.
		/// </summary>
		private System.Windows.Forms.Button[] m_Buttons;

		private IExpenseForm m_ExpenseForm;

		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public EmployeeRoleControl()
		{
			InitializeComponent();
			// The order Selector, Edit, View, New, Logout differs from the order of the Controls
			// collection.
			m_Buttons = new System.Windows.Forms.Button[5];
			m_Buttons[0] = this.Selector;
			m_Buttons[1] = this.Edit;
			m_Buttons[2] = this.View;
			m_Buttons[3] = this.New;
			m_Buttons[4] = this.Logout;

		}

		public void Loaded(IExpenseForm ExpenseForm)
		{
			m_ExpenseForm = ExpenseForm;
			IExpenseSelectorControl c = (IExpenseSelectorControl) m_ExpenseForm.LoadPanel("ExpenseApplication.EmployeeExpensesSelector");
			
			LoadSelectorDataRows(c);
			
			m_ExpenseForm.Header = "Select Report or Add New";

		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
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
			this.New = new System.Windows.Forms.Button();
			this.Logout = new System.Windows.Forms.Button();
			this.Edit = new System.Windows.Forms.Button();
			this.Selector = new System.Windows.Forms.Button();
			this.View = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// New
			// 
			this.New.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.New.Location = new System.Drawing.Point(0, 280);
			this.New.Name = "New";
			this.New.Size = new System.Drawing.Size(80, 80);
			this.New.TabIndex = 0;
			this.New.Text = "New";
			// 
			// Logout
			// 
			this.Logout.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.Logout.Location = new System.Drawing.Point(0, 360);
			this.Logout.Name = "Logout";
			this.Logout.Size = new System.Drawing.Size(80, 80);
			this.Logout.TabIndex = 1;
			this.Logout.Text = "Logout";
			this.Logout.Click += new System.EventHandler(this.Logout_Click);
			// 
			// Edit
			// 
			this.Edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.Edit.Location = new System.Drawing.Point(0, 80);
			this.Edit.Name = "Edit";
			this.Edit.Size = new System.Drawing.Size(80, 80);
			this.Edit.TabIndex = 2;
			this.Edit.Text = "Edit";
			this.Edit.Click += new System.EventHandler(this.Edit_Click);
			// 
			// Selector
			// 
			this.Selector.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.Selector.Name = "Selector";
			this.Selector.Size = new System.Drawing.Size(80, 80);
			this.Selector.TabIndex = 3;
			this.Selector.Text = "Reports";
			this.Selector.Click += new System.EventHandler(this.Selector_Click);
			// 
			// View
			// 
			this.View.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.View.Location = new System.Drawing.Point(0, 180);
			this.View.Name = "View";
			this.View.Size = new System.Drawing.Size(80, 80);
			this.View.TabIndex = 4;
			this.View.Text = "View";
			// 
			// EmployeeRoleControl
			// 
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.View,
																		  this.Selector,
																		  this.Edit,
																		  this.Logout,
																		  this.New});
			this.Name = "EmployeeRoleControl";
			this.Size = new System.Drawing.Size(80, 440);
			this.Resize += new System.EventHandler(this.EmployeeControl_Resize);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Makes each button a square as wide as the control and stacks them with a one-pixel
		/// overlap. With a width of 80 the tops land at 0, 79, 158, 237 and 316.
		/// </summary>
		private void EmployeeControl_Resize(object sender, System.EventArgs e)
		{
			Point newloc = new Point(0,0);
			for (int i=0;i<m_Buttons.Length;i++)
			{
				m_Buttons[i].Location = newloc;
				m_Buttons[i].Width = this.Width;
				m_Buttons[i].Height = this.Width;
				newloc.Y += this.Width - 1; 
			}
		}

		private void Selector_Click(object sender, System.EventArgs e)
		{
			IExpenseSelectorControl c = (IExpenseSelectorControl) m_ExpenseForm.LoadPanel("ExpenseApplication.EmployeeExpensesSelector");
			
			LoadSelectorDataRows(c);
			
			m_ExpenseForm.Header = "Select Report or Add New";


		}

		private void LoadSelectorDataRows(IExpenseSelectorControl c)
		{
			c.HideEmployeeColumn(true);
			ArrayList rowdata = new ArrayList();
			rowdata.Add(new object[] {"John Doh", "1/7/2002", 1, 100.10, true, true});
			rowdata.Add(new object[] {"John Doh", "1/14/2002", 2, 345.52, false, true});
			rowdata.Add(new object[] {"John Doh", "1/21/2002", 2, 345.52, false, true});
			rowdata.Add(new object[] {"John Doh", "1/28/2002", 2, 345.52, false, true});
			// Each row is a six-value object array, and the whole list is handed over in one
			// assignment.
			c.RowData = rowdata;
		}

		private void Edit_Click(object sender, System.EventArgs e)
		{
			IEmployeeExpensesControl c = (IEmployeeExpensesControl) m_ExpenseForm.LoadPanel("ExpenseApplication.EmployeeExpenses");
			
			LoadEditorDataRows(c);
			
			m_ExpenseForm.Header = "Edit Expenses";

		}

		private void LoadEditorDataRows(IEmployeeExpensesControl c)
		{
			ArrayList rowdata = new ArrayList();
			// DBNull.Value marks an empty cell; every row has eleven values and starts with a
			// short date string.
			DBNull d = DBNull.Value;
			// The rows run from today through six days ahead, formatted in the current culture's
			// short date format.
			rowdata.Add(new object[] {DateTime.Now.AddDays(0).ToShortDateString(), d, d, "200.00", "12.00",d,"412.00","73.05","27.00", d,d});
			rowdata.Add(new object[] {DateTime.Now.AddDays(1).ToShortDateString(), d, d, d, d,d,d,d,d,d,d});
			rowdata.Add(new object[] {DateTime.Now.AddDays(2).ToShortDateString(), d, d, d, "123.22",d,d,d,d,"666.66",d});
			rowdata.Add(new object[] {DateTime.Now.AddDays(3).ToShortDateString(), d, d, d, d,d,d,d,d,d,d});
			rowdata.Add(new object[] {DateTime.Now.AddDays(4).ToShortDateString(), d, d, d, d,d,d,d,d,d,d});
			rowdata.Add(new object[] {DateTime.Now.AddDays(5).ToShortDateString(), d, d, d, d,d,d,d,d,d,d});
			rowdata.Add(new object[] {DateTime.Now.AddDays(6).ToShortDateString(), d, d, d, d,d,d,d,d,d,d});
			c.RowData = rowdata;
		}

		private void Logout_Click(object sender, System.EventArgs e)
		{
			// Shutdown is left to the form rather than handled by this control.
			m_ExpenseForm.CloseApplication();
		}
	}
}
