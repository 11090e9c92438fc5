/*
 * Supervisor role context that passes its name to the RoleContext base constructor.
 */
namespace ExpenseApplication {
	public class SupervisorContext : RoleContext {
		public SupervisorContext(string Name) : base(Name) {
		}
	}
}
