/*
 * Supplies the weekly report list: one row per employee week with a currency Total and Paid and
 * Approved flags. The base grid's FinishConstructing calls CreateTable and then SetupColumns to
 * build it.
 */
using System;
using System.ComponentModel;
using System.Drawing.Printing;
using System.Data;
using System.Windows.Forms;


namespace ExpenseApplication
{
	public class ExpenseReportGrid : ExpenseGrid
	{
		#region Constructor
		public ExpenseReportGrid():base()
		{
		}
		#endregion

		#region Overrides
		// Create the table, by defining the columns
		override protected DataTable CreateTable()
		{
			DataTable dt = new DataTable( m_MappingName );
			dt.Columns.Add( "Employee",		typeof( string			));
			dt.Columns.Add( "Week Ending",	typeof( System.DateTime	));
			dt.Columns.Add( "Job#",			typeof( string			));
			dt.Columns.Add( "Total",		typeof( decimal			));
			dt.Columns.Add( "Paid",			typeof( bool			));
			dt.Columns.Add( "Approved",		typeof( bool			));
			// Column 0 is Employee, so its stored value cannot change once the row is in the
			// table, whatever the grid allows.
			dt.Columns[0].ReadOnly			= true;
			return dt;
		}

		override protected void SetupColumns( CurrencyManager cm, DataGridTableStyle style ) 
		{
			foreach( PropertyDescriptor pd in cm.GetItemProperties() ) 
			{
				DataGridColumnStyle dcs;
				dcs				=  new DataGridTextBoxColumn( pd );
				dcs.MappingName	= pd.Name;
				dcs.HeaderText	= pd.DisplayName;
				dcs.NullText	= "";
				// Every column is a right aligned text box, including the two bool flags. Only
				// Total adds a currency format.
				switch( pd.Name )
				{
					case "Total":
						dcs.Alignment	= HorizontalAlignment.Right;
						( (DataGridTextBoxColumn)dcs ).Format	= "$#,##0.00";
						break;
					default:
						dcs.Alignment	= HorizontalAlignment.Right;
						break;
				}

				style.GridColumnStyles.Add( dcs );
			}

			style.GridColumnStyles["Week Ending"].Width	= 80;	
			style.GridColumnStyles["Paid"].Width		= 40;
			style.GridColumnStyles["Approved"].Width	= 60;
		}
		#endregion
	}
}
