/*
 * Abstract base that stores a name given at construction and exposes it read-only.
 */
namespace ExpenseApplication {
    
    public abstract class RoleContext {
        private string m_Name;

        public RoleContext(string Name) => m_Name = Name;

        public string Name {
            get { return m_Name; }
        }
    }

}
