using System.Collections;
using System.Windows.Forms;

namespace ExpenseApplication {
	/// <summary>The main window as the parts see it.</summary>
	public interface IExpenseForm {
		string Header { get; set; }
		void CloseApplication();
		Control LoadPanel(string TypeName);
	}

	/// <summary>A role's button strip, loaded into the main window from the command line.</summary>
	public interface IRoleController {
		void Loaded(IExpenseForm ExpenseForm);
	}

	/// <summary>A panel loaded into the main window by a role controller.</summary>
	public interface IPanel {
		void Loaded(IExpenseForm ExpenseForm);
	}

	public interface IExpenseSelectorControl {
		void HideEmployeeColumn(bool Value);
		ArrayList RowData { get; set; }
	}

	public interface IEmployeeExpensesControl {
		ArrayList RowData { get; set; }
	}
}
