/*
 * Employee role context that passes its name to the RoleContext base constructor.
 */
namespace ExpenseApplication {
	public class EmployeeContext : RoleContext {
		public EmployeeContext(string Name) : base(Name) {
		}
	}
}
