/*
 * Supplies the editable expense sheet. The base grid's FinishConstructing calls CreateTable and
 * then SetupColumns, which builds one column style per bound property. Seven decimal categories
 * feed a computed Total, shown through the label column so it cannot be typed into. Date is
 * read-only in the grid.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Data;
using System.Windows.Forms;


namespace ExpenseApplication
{
	public class ExpenseEditorGrid : ExpenseGrid
	{
		#region Constructor
		public ExpenseEditorGrid():base()
		{
		}
		#endregion

		/// <summary>
		/// Passes through to the view that FinishConstructing creates, so it is usable only after
		/// that call.
		/// </summary>
		public bool AllowEdit
		{
			get{ return m_DataView.AllowEdit; }
			set{ m_DataView.AllowEdit = value; }
		}

		#region Overrides
		// Create the table, by defining the columns
		override protected DataTable CreateTable()
		{
			DataTable dt = new DataTable( m_MappingName );
			dt.Columns.Add( "Date",			typeof( System.DateTime	));
			dt.Columns.Add( "Account",		typeof( string			));
			dt.Columns.Add( "Description",	typeof( string			));
			dt.Columns.Add( "Hotel",		typeof( decimal			));
			dt.Columns.Add( "Transport",	typeof( decimal			));
			dt.Columns.Add( "Fuel",			typeof( decimal			));
			dt.Columns.Add( "Meals",		typeof( decimal			));
			dt.Columns.Add( "Phone",		typeof( decimal			));
			dt.Columns.Add( "Entertain",	typeof( decimal			));
			dt.Columns.Add( "Misc",			typeof( decimal			));
			// Total is computed, not stored. ISNULL counts an empty category as zero, so Hotel 100
			// and Meals 25.5 with the rest empty gives 125.5. The column is typed string, and the
			// label column converts the value back to decimal to format it.
			dt.Columns.Add( "Total",		typeof( string			));
			dt.Columns["Total"].Expression = 
		"ISNULL(Hotel,0) + ISNULL(Transport,0) + ISNULL(Fuel,0) + ISNULL(Meals,0) + " +
		"ISNULL(Phone,0) + ISNULL(Entertain,0) + ISNULL(Misc,0)";
			return dt;
		}
		#endregion

		private void InitializeComponent()
		{
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();
		}

		#region Overrides
		override protected void SetupColumns( CurrencyManager cm, DataGridTableStyle style ) 
		{
			foreach( PropertyDescriptor pd in cm.GetItemProperties() ) 
			{
				DataGridColumnStyle dcs;
				// Total gets the label column so it paints as currency and never opens an editor.
				if ( pd.Name == "Total" ) 
				{
					dcs		= new DataGridLabelColumn( cm.GetItemProperties()[pd.Name] );
					( (DataGridLabelColumn)dcs ).Label.BackColor	= Color.PaleTurquoise;
					dcs.ReadOnly									= true;	
					dcs.MappingName									= pd.Name;
					dcs.HeaderText									= pd.Name;
					dcs.NullText									= "";
					dcs.Alignment									= HorizontalAlignment.Left;	
				}
				else 
				{
					dcs = new DataGridTextBoxColumn( pd );
					dcs.MappingName = pd.Name;
					dcs.HeaderText	= pd.DisplayName;
					dcs.NullText	= "";
					switch( pd.Name )
					{
						case "Transport":
						case "Fuel":
						case "Meals":
						case "Phone":
						case "Entertain":
						case "Hotel":
						case "Misc": 
							dcs.Alignment		= HorizontalAlignment.Right;
							( (DataGridTextBoxColumn)dcs ).Format = "$#,##0.00";
							break;
						case "Account":
						case "Description": 
							dcs.Alignment = HorizontalAlignment.Right;
							break;
						case "Date": 
							dcs.ReadOnly = true;
							dcs.Alignment = HorizontalAlignment.Right;
							break;
					}
				}
				style.GridColumnStyles.Add( dcs );
			}

			// Transport and Entertain keep the table style's default width, as do the text
			// columns.
			style.GridColumnStyles["Fuel"].Width 		= 40;	
			style.GridColumnStyles["Meals"].Width 		= 40;
			style.GridColumnStyles["Misc"].Width 		= 40;	
			style.GridColumnStyles["Phone"].Width 		= 40;	
			style.GridColumnStyles["Hotel"].Width 		= 40;

		}
		#endregion
	}
}
