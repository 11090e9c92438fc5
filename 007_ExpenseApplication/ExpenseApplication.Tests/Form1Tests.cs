/*
 * Drives the expense application's main window end to end for an employee role and a supervisor
 * role, clicking the role's buttons and checking the header, the row counts and the grid totals
 * each one shows. Each test starts the window in its own temporary working folder, which holds
 * copies of the deployed part assemblies. The helpers reach controls by fixed indexes into Form1's
 * control tree, so changing the order in which Form1 adds its controls breaks them.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using ExpenseApplication;
using Xunit;

public class Form1Tests
{
    static readonly string PartsFolder = Path.GetFullPath(Path.Combine(
        AppDomain.CurrentDomain.BaseDirectory, "..", "ExpenseApplication", "parts"));

    // Starts the main window as the program does, in a fresh working folder whose parts/ (the
    // PartsPath of the test's App.config) holds the deployed parts.
    static Form1 Start(string roleType)
    {
        string work = Path.Combine(Path.GetTempPath(), "expense-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(Path.Combine(work, "parts"));
        foreach (string dll in Directory.GetFiles(PartsFolder, "*.dll"))
            File.Copy(dll, Path.Combine(work, "parts", Path.GetFileName(dll)));
        // Form1 is created after the switch, so relative paths such as its parts folder resolve in
        // this fresh folder, and the employee test expects the role assembly to appear here too.
        Directory.SetCurrentDirectory(work);
        Form1 form = new Form1(new[] { roleType });
        form.Show();
        // Pumps queued window messages so that work set off by showing the form is done before the
        // asserts.
        Application.DoEvents();
        return form;
    }

    // Form1's controls: the header, the panel for loaded panels, the panel for the role's buttons.
    static Control EntityPanel(Form1 form) => form.Controls[1].Controls[0];

    /// <summary>
    /// Single throws when no button or more than one has this caption, so a missing button fails
    /// the test at once.
    /// </summary>
    static void Click(Form1 form, string text) =>
        form.Controls[2].Controls[0].Controls.OfType<Button>().Single(b => b.Text == text).PerformClick();

    static ExpenseEditorCore Editor(Form1 form) => (ExpenseEditorCore)EntityPanel(form).Controls[0];

    /// <summary>
    /// The employee role expects 0 here and the supervisor role expects 60.
    /// </summary>
    static int EmployeeColumnWidth(Form1 form) =>
        ((ExpenseReportsControl)EntityPanel(form).Controls[0]).Grid.TableStyles[0].GridColumnStyles["Employee"].Width;

    [Fact]
    public void EmployeeListsOwnReportsAndEditsExpenses()
    {
        Form1 form = Start("ExpenseApplication.EmployeeRoleControl");
        try
        {
            Assert.True(File.Exists("EmployeeRoleControl.dll"));
            Assert.Equal("Select Report or Add New", form.Header);
            Assert.Equal(4, ((IExpenseSelectorControl)EntityPanel(form)).RowData.Count);
            Assert.Equal(0, EmployeeColumnWidth(form));
            Click(form, "Edit");
            Assert.Equal("Edit Expenses", form.Header);
            Assert.Equal(7, ((IEmployeeExpensesControl)EntityPanel(form)).RowData.Count);
            DataTable rows = Editor(form).Grid.DataTable;
            Assert.Equal(724.05m, Convert.ToDecimal(rows.Rows[0]["Total"]));
            Assert.Equal(789.88m, Convert.ToDecimal(rows.Rows[2]["Total"]));
            Click(form, "Reports");
            Assert.Equal(4, ((IExpenseSelectorControl)EntityPanel(form)).RowData.Count);
        }
        finally { form.Close(); }
    }

    [Fact]
    public void SupervisorListsEveryReportAndViewsExpenses()
    {
        Form1 form = Start("ExpenseApplication.SupervisorRoleControl");
        try
        {
            Assert.Equal("Select Employee And Report", form.Header);
            Assert.Equal(13, ((IExpenseSelectorControl)EntityPanel(form)).RowData.Count);
            Assert.Equal(60, EmployeeColumnWidth(form));
            Click(form, "View");
            Assert.Equal(7, ((IEmployeeExpensesControl)EntityPanel(form)).RowData.Count);
            Click(form, "Logout");
            Assert.False(form.Visible);
        }
        finally { form.Close(); }
    }

    [Fact]
    public void FileExitClosesTheWindow()
    {
        Form1 form = Start("ExpenseApplication.EmployeeRoleControl");
        form.Menu.MenuItems[0].MenuItems[0].PerformClick();
        Assert.False(form.Visible);
    }

    [Fact]
    public void EditorTotalCountsBlankAmountsAsZeroAndFollowsTheRows()
    {
        Form1 form = Start("ExpenseApplication.EmployeeRoleControl");
        try
        {
            Click(form, "Edit");
            ExpenseEditorCore editor = Editor(form);
            // 1513.93 is 724.05 plus 789.88, because the row at index 1 has blank amounts and so a
            // Total of 0.
            Assert.Equal(1513.93m, editor.Total);
            DataRow row = editor.Grid.DataTable.Rows[1];
            Assert.Equal(0m, Convert.ToDecimal(row["Total"]));
            row["Meals"] = 10.5m;
            // Moving the current cell off the edited row is what makes the editor recompute that
            // row's Total.
            editor.Grid.CurrentCell = new DataGridCell(2, 4);
            Assert.Equal(10.5m, Convert.ToDecimal(row["Total"]));
            // The recomputed row must be left Unchanged rather than pending as an edit.
            Assert.Equal(DataRowState.Unchanged, row.RowState);
            Assert.Equal(1524.43m, editor.Total);
        }
        finally { form.Close(); }
    }
}
