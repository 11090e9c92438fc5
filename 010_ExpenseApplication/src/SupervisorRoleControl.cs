/*
 * A supervisor's side-panel control stacks three square buttons and works the host form through
 * IExpenseForm. Loaded and the Reports button load a selector panel by type name, fill it with
 * fixed rows and set the header. View loads an expenses panel with a week of fixed rows, and
 * Logout asks the form to close the application. Loaded must run before any click, because every
 * handler uses the form it stores.
 */
namespace ExpenseApplication
{
	using System;
	using System.Drawing;
	using System.Collections;
	using System.ComponentModel;
	using System.Windows.Forms;

	public class SupervisorRoleControl : System.Windows.Forms.UserControl, IRoleController
	{
		private System.Windows.Forms.Button Logout;
		private System.Windows.Forms.Button Selector;
		private System.Windows.Forms.Button View;
		private IExpenseForm m_ExpenseForm;
		/// <summary>
		/// Array order sets the top-to-bottom order on resize: Selector, View, Logout. This
		/// replaces the locations set in InitializeComponent.
		/// </summary>
		private System.Windows.Forms.Button[] m_Buttons;
		private System.ComponentModel.Container components = null;

		public SupervisorRoleControl()
		{
			InitializeComponent();
			// Must follow InitializeComponent, since the button fields are null until it creates
			// them.
			m_Buttons = new Button[3];
			m_Buttons[0] = Selector;
			m_Buttons[1] = View;
			m_Buttons[2] = Logout;
		}

		public void Loaded(IExpenseForm ExpenseForm)
		{
			m_ExpenseForm = ExpenseForm;
			// The cast throws InvalidCastException if the loaded panel does not implement
			// IExpenseSelectorControl.
			IExpenseSelectorControl c = (IExpenseSelectorControl)m_ExpenseForm.LoadPanel("ExpenseApplication.EmployeeExpensesSelector");
			LoadSelectorDataRows( c );
			m_ExpenseForm.Header = "Select Employee And Report";
		}

		/// <summary>
		/// Builds a fresh list on every call, so repeated loads do not pile up rows.
		/// </summary>
		private void LoadSelectorDataRows(IExpenseSelectorControl c)
		{
			c.HideEmployeeColumn(false);
			ArrayList rows = new ArrayList();

			// Each row holds six values: a name string, a date string, an integer, a double amount
			// and two booleans.
			rows.Add( new object[] { "Sally Forth", "1/7/2002", 1, 123.23, true,  true  } );
			rows.Add( new object[] { "Fred Friendly", "1/7/2002", 1, 77.34, false, true } ); 
			rows.Add( new object[] { "Guy Smiley", "1/7/2002", 1, 345.52, false, true  } ); 
			rows.Add( new object[] { "Mary Lee", "1/7/2002", 1, 123.23, false, false    } ); 
			rows.Add( new object[] { "John Doh", "1/7/2002", 1, 100.10, true,  true     } );

			rows.Add( new object[] { "Mary Lee", "1/14/2002", 2, 345.52, false, true  } );    
			rows.Add( new object[] { "Fred Friendly", "1/14/2002", 2, 345.52, false, true  } );
			rows.Add( new object[] { "John Doh", "1/14/2002", 2, 345.52, false, true  } );     
			rows.Add( new object[] { "Mary Lee", "1/21/2002", 2, 345.52, false, true  } );    
			rows.Add( new object[] { "Guy Smiley", "1/21/2002", 2, 345.52, false, true  } );   
			rows.Add( new object[] { "Guy Smiley", "1/28/2002", 2, 345.52, false, true  } );  
			rows.Add( new object[] { "Sally Forth", "1/21/2002", 2, 345.52, false, true  } );
			rows.Add( new object[] { "Fred Friendly", "1/21/2002", 2, 345.52, false, true  } );
			

			// The whole list is handed over in one assignment.
			c.RowData = rows; 
				
		}



		/// <summary>
		/// Disposes the designer container only on explicit disposal, not from the finalizer path.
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

		private void InitializeComponent()
		{
			this.Logout = new System.Windows.Forms.Button();
			this.Selector = new System.Windows.Forms.Button();
			this.View = new System.Windows.Forms.Button();
			this.SuspendLayout();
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
			this.View.Click += new System.EventHandler(this.View_Click);
			// 
			// SupervisorRoleControl
			// 
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.View,
																		  this.Selector,
																		  this.Logout});
			this.Name = "SupervisorRoleControl";
			this.Size = new System.Drawing.Size(80, 440);
			this.Resize += new System.EventHandler(this.SupervisorRoleControl_Resize);
			this.ResumeLayout(false);

		}




		/// <summary>
		/// Makes each button a square as wide as the control and overlaps neighbours by one pixel.
		/// At width 80 they sit at Y 0, 79 and 158, each 80 by 80.
		/// </summary>
		private void SupervisorRoleControl_Resize(object sender, System.EventArgs e)
		{
			Point p = new Point(0,0);
			for(int i = 0; i < m_Buttons.Length; i++)
			{
				m_Buttons[i].Location = p;
				m_Buttons[i].Width = this.Width;
				m_Buttons[i].Height = this.Width;
				p.Y += this.Width-1;
			}
		}

		private void View_Click(object sender, System.EventArgs e)
		{
			IEmployeeExpensesControl c = (IEmployeeExpensesControl)m_ExpenseForm.LoadPanel("ExpenseApplication.EmployeeExpenses");
			LoadExpenseEditorDataRows( c );
		}

		private void LoadExpenseEditorDataRows(IEmployeeExpensesControl c)
		{
			ArrayList rows = new ArrayList();
			// DBNull.Value marks empty cells in the grid rows.
			DBNull nulling = DBNull.Value;

			// Each row has eleven values: a short date for today plus 0 to 6 days, then ten cells
			// that hold either an amount string or DBNull.
			rows.Add( new object[] { DateTime.Now.AddDays(0).ToShortDateString(), nulling,    nulling, "200.00", "12.00", nulling,    "412.00", "73.05", "27.00", nulling,    nulling} );
			rows.Add( new object[] { DateTime.Now.AddDays(1).ToShortDateString(), nulling,    nulling, nulling,   nulling, nulling,   nulling,   nulling,   nulling,   nulling,   nulling} );
			rows.Add( new object[] { DateTime.Now.AddDays(2).ToShortDateString(), nulling,    nulling, nulling,   "123.22", nulling,   nulling,   nulling,   nulling,   "666.66", nulling} );
			rows.Add( new object[] { DateTime.Now.AddDays(3).ToShortDateString(), nulling,    nulling, nulling,   nulling,  nulling,    nulling,   nulling,   nulling,   nulling,   nulling} );
			rows.Add( new object[] { DateTime.Now.AddDays(4).ToShortDateString(), nulling,    nulling, nulling,   nulling,  nulling,    nulling,   nulling,   nulling,   nulling,   nulling} );
			rows.Add( new object[] { DateTime.Now.AddDays(5).ToShortDateString(), nulling,    nulling, nulling,   nulling,  nulling,    nulling,   nulling,   nulling,   nulling,   nulling} );
			rows.Add( new object[] { DateTime.Now.AddDays(6).ToShortDateString(), nulling,    nulling, nulling,   nulling,  nulling,    nulling,   nulling,   nulling,   nulling,   nulling} );

			c.RowData = rows; 
				
		}

		/// <summary>
		/// Repeats what Loaded does, so the selector is rebuilt with fresh rows on every click.
		/// </summary>
		private void Selector_Click(object sender, System.EventArgs e)
		{
			IExpenseSelectorControl c = (IExpenseSelectorControl)m_ExpenseForm.LoadPanel("ExpenseApplication.EmployeeExpensesSelector");
			LoadSelectorDataRows( c );
			m_ExpenseForm.Header = "Select Employee And Report";
		}

		private void Logout_Click(object sender, System.EventArgs e)
		{
			// Closing is left to the host form.
			m_ExpenseForm.CloseApplication();
		}

	}
}
