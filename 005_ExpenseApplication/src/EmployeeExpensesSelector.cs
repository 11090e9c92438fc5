/*
 * A user control that wraps one ExpenseReportsControl, passing row data straight through to it and
 * letting the caller collapse or restore its "Employee" grid column. The host hands in its
 * IExpenseForm through Loaded, which only stores it.
 */
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;

namespace ExpenseApplication
{
	public class EmployeeExpensesSelector : System.Windows.Forms.UserControl, IExpenseSelectorControl, IPanel
	{
		private ExpenseReportsControl	m_ExpenseReportSelector;
		private IExpenseForm			m_ExpenseForm;
		private System.ComponentModel.Container components = null;

		public EmployeeExpensesSelector()
		{
			InitializeComponent();
			// The inner control exists only after InitializeComponent, so its width is copied
			// afterwards.
			m_ExpenseReportSelector.Width = this.Width;
		}

		public void Loaded(IExpenseForm ExpenseForm)
		{
			m_ExpenseForm = ExpenseForm;
		}

		public void HideEmployeeColumn(bool Value)
		{
			// A width of 0 hides the column while keeping it in table style 0. False restores a
			// fixed 60.
			if (Value)
				m_ExpenseReportSelector.Grid.TableStyles[0].GridColumnStyles["Employee"].Width = 0;
			else
				m_ExpenseReportSelector.Grid.TableStyles[0].GridColumnStyles["Employee"].Width = 60;
		}

		#region IExpenseSelectorControl Members

		public ArrayList RowData
		{
			get
			{
				// The row data lives in the inner control, not here.
				return m_ExpenseReportSelector.RowData;
			}
			set
			{
				m_ExpenseReportSelector.RowData = value;
			}
		}

		#endregion

		protected override void Dispose(bool disposing)
		{
			// Here components is never assigned, so this branch is skipped.
			if (disposing && components != null)
				components.Dispose();
				
			base.Dispose(disposing);
		}

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(EmployeeExpensesSelector));
			this.m_ExpenseReportSelector = new ExpenseReportsControl();
			this.SuspendLayout();
			// 
			// m_ExpenseReportSelector
			// 
			this.m_ExpenseReportSelector.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left)));
			this.m_ExpenseReportSelector.Name = "m_ExpenseReportSelector";
			this.m_ExpenseReportSelector.RowData = ((System.Collections.ArrayList)(resources.GetObject("m_ExpenseReportSelector.RowData")));
			this.m_ExpenseReportSelector.Size = new System.Drawing.Size(408, 200);
			this.m_ExpenseReportSelector.TabIndex = 0;
			// 
			// EmployeeExpensesSelector
			// 
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.m_ExpenseReportSelector});
			this.Name = "EmployeeExpensesSelector";
			this.Size = new System.Drawing.Size(456, 208);
			this.ResumeLayout(false);
		}
		#endregion

	}
}
