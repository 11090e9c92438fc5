/*
 * Hosts an expense editor window whose content is loaded at run time by type name. The first
 * command-line argument names a controller control, which fills the left button panel and receives
 * this form through IRoleController.Loaded. Later LoadPanel calls replace the control in the right
 * entity panel. Each type's assembly file name comes from the type name, and the file is copied
 * from the configured parts folder when missing before being loaded by path.
 */
using System;
using System.IO;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using System.Configuration;
using ExpenseApplication;


namespace ExpenseApplication {
	public class Form1 : Form, IExpenseForm {
		#region "Controls"
		private MainMenu mainMenu1;
		private MenuItem menuItem1;
		private MenuItem menuItem2;
		private Panel ButtonPanel;
		private Panel EntityPanel;
		private Label m_Header;
		#endregion
		#region "Constructors"
		public Form1(string[] Args) {
			InitializeComponent();
			m_Args = Args;
			// PartsPath is joined to file names by plain concatenation, so it needs a trailing
			// path separator.
			m_PartsPath = ConfigurationSettings.AppSettings["PartsPath"];
		}
		#endregion
		#region "Implemetation of IExpenseForm"
		public string Header {
			get { return m_Header.Text; }
			set { m_Header.Text = value; }
		}
		public void CloseApplication()
		{
			Close();
		}
		#endregion
		protected override void Dispose(bool disposing) {
			if (disposing && components != null) components.Dispose();
			base.Dispose(disposing);
		}
		private void InitializeComponent() {
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.menuItem2 = new System.Windows.Forms.MenuItem();
			this.ButtonPanel = new System.Windows.Forms.Panel();
			this.EntityPanel = new System.Windows.Forms.Panel();
			this.m_Header = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.menuItem1});
			// 
			// menuItem1
			// 
			this.menuItem1.Index = 0;
			this.menuItem1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.menuItem2});
			this.menuItem1.Text = "File";
			// 
			// menuItem2
			// 
			this.menuItem2.Index = 0;
			this.menuItem2.Text = "Exit";
			this.menuItem2.Click += new System.EventHandler(this.menuItem2_Click);
			// 
			// ButtonPanel
			// 
			this.ButtonPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left)));
			this.ButtonPanel.Location = new System.Drawing.Point(8, 32);
			this.ButtonPanel.Name = "ButtonPanel";
			this.ButtonPanel.Size = new System.Drawing.Size(60, 324);
			this.ButtonPanel.TabIndex = 6;
			// 
			// EntityPanel
			// 
			this.EntityPanel.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.EntityPanel.Location = new System.Drawing.Point(80, 32);
			this.EntityPanel.Name = "EntityPanel";
			this.EntityPanel.Size = new System.Drawing.Size(656, 324);
			this.EntityPanel.TabIndex = 7;
			// 
			// m_Header
			// 
			this.m_Header.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.m_Header.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.m_Header.ForeColor = System.Drawing.SystemColors.Window;
			this.m_Header.Location = new System.Drawing.Point(80, 6);
			this.m_Header.Name = "m_Header";
			this.m_Header.Size = new System.Drawing.Size(656, 20);
			this.m_Header.TabIndex = 8;
			this.m_Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// Form1
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(744, 365);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.m_Header,
																		  this.EntityPanel,
																		  this.ButtonPanel});
			this.Menu = this.mainMenu1;
			this.Name = "Form1";
			this.Text = "Expense Editor";
			this.Load += new System.EventHandler(this.Form1_Load);
			this.ResumeLayout(false);
		}
		static void Main(string[] args) {
			Application.Run(new Form1(args));
		}
		
		#region "Event Handlers"
		private void Form1_Load(object sender, System.EventArgs e) {
			// Needs at least one command-line argument, since only m_Args[0] is read.
			LoadController(m_Args[0]);
		}
		private void menuItem2_Click(object sender, System.EventArgs e) {
			Close();
		}
		#endregion
		#region "LoadStuffMethods"
		private void LoadController(string TypeName) {
			m_RoleController = LoadControl(TypeName);
			m_RoleController.Width = ButtonPanel.Width;
			m_RoleController.Height = ButtonPanel.Height;
			ButtonPanel.Controls.Add(m_RoleController);
			m_RoleController.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			((IRoleController)m_RoleController).Loaded(this);
		}
		public Control LoadPanel(string TypeName) {
			// The old panel is removed and disposed before its replacement is created, so only one
			// entity panel exists at a time.
			if (m_CurrentPanel != null) { EntityPanel.Controls.Clear(); m_CurrentPanel.Dispose(); }
			m_CurrentPanel = LoadControl(TypeName);
			EntityPanel.Controls.Add(m_CurrentPanel);
			m_CurrentPanel.Width = EntityPanel.Width;
			m_CurrentPanel.Height = EntityPanel.Height;
			m_CurrentPanel.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			((IPanel)m_CurrentPanel).Loaded(this);
			return m_CurrentPanel;
		}
		private Control LoadControl(string TypeName) {
			// The assembly name is everything after the first dot, so "Parts.Claims.Editor"
			// becomes "Claims.Editor.dll"; with no dot, IndexOf gives -1 and the whole name is
			// used.
			string AsmName = TypeName.Substring(TypeName.IndexOf('.') + 1) + ".dll";
			Assembly asm = LoadAssembly(AsmName);
			Type t = asm.GetType(TypeName);
			return (Control)Activator.CreateInstance(t);
		}
		private Assembly LoadAssembly(string Name) {
			if (!File.Exists(Name)) {
				// The relative path resolves against the current directory, which is where the
				// local copy lives.
				File.Copy(m_PartsPath + Name, Name, true);
			} else if (AssemblyIsOld(Name)) {
				// Only shows a notice; the existing local copy is still loaded.
				MessageBox.Show("application update available");
			}
			return Assembly.LoadFrom(Name);
		}
		private bool AssemblyIsOld(string Name) {
			DateTime Devel = File.GetLastWriteTime(Name);
			DateTime Deploy = File.GetLastWriteTime(m_PartsPath + Name);
			// Any difference in write time, earlier or later, counts as old.
			return !Devel.Equals(Deploy);
		}
		#endregion
		
		private System.ComponentModel.Container components = null;
		private Control m_RoleController = null;
		private Control m_CurrentPanel = null;
		private string m_PartsPath;
		private string[] m_Args;
	}
}
