namespace ExpenseApplication
{
	public partial class EmployeeExpenses : IEmployeeExpensesControl, IPanel
	{
		private ExpenseEditorCore ExpenseEditor;
		private System.ComponentModel.Container components;
		private IExpenseForm m_ExpenseForm;
	}
}
