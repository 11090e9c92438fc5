using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Data;
using System.Windows.Forms;
using System.Collections;


namespace ExpenseApplication
{
	public class ExpenseGrid : DataGrid
	{
		protected DataTable		m_DataTable;
		protected DataView		m_DataView;
		protected string		m_MappingName;

		#region Constructor
		public ExpenseGrid():base()
		{
		}
		#endregion

		/// <summary>
		/// Must be called once after construction; the DataGrid cannot be bound until a
		/// BindingContext is supplied.
		/// </summary>
		public void FinishConstructing( BindingContext bc, string name )
		{
			m_MappingName = name;

			//Apply the new BindingContext to the DataGrid.
			this.BindingContext = bc;

			//Create the Table, Create a view, and assign to the grid
			m_DataTable 				= CreateTable();
			m_DataView					= new DataView( m_DataTable );
			m_DataView.AllowDelete		= false;
			m_DataView.AllowNew			= false;
			m_DataView.AllowEdit		= true;

			// The data source is set before the table style is built so the BindingContext holds a
			// CurrencyManager for the table.
			this.DataSource				= m_DataView;

			//Create the table style, columns, and bind it to the data view's data
			DataGridTableStyle ts 			= new DataGridTableStyle();
			ts.ColumnHeadersVisible			= true;
			// The style only applies when this matches the table name given to CreateTable.
			ts.MappingName					= name;
			ts.RowHeadersVisible			= false;
			ts.AlternatingBackColor			= Color.LightGray;
			ts.GridLineStyle				= DataGridLineStyle.None;

			// The lookup uses the table while the grid is bound to the view; columns come from the
			// table's item properties.
			SetupColumns( (CurrencyManager)bc[m_DataTable], ts );

			//Add the table style with columns to the grid
			this.TableStyles.Add( ts );

			this.CaptionVisible = false;
		}

		public virtual void AcceptChanges()
		{
			m_DataTable.AcceptChanges();
		}

		public System.Data.DataTable DataTable
		{
			get{ return m_DataTable; }
		}

		public ArrayList RowData {
			get {
				ArrayList list = new ArrayList();
				foreach( DataRow dr in m_DataTable.Rows ) {
					list.Add( dr.ItemArray );
				}
				return list;
			}
			// Appends rows and never clears existing ones, so assigning twice duplicates data.
			// The rows are loaded unbound: Mono's DataGrid loses its
			// current cell when a shown, empty grid is told of rows one at a time.
			set {
				this.DataSource = null;
				foreach( object [] o in value ) {
					DataRow dr = m_DataTable.NewRow();
					dr.ItemArray = o;
					m_DataTable.Rows.Add( dr );
				}
				this.DataSource = m_DataView;
			}
		}

		public virtual void AdjustLastColumn( int MaxWidth, int height)
		{
			if ( TableStyles.Count == 0 || TableStyles[0].GridColumnStyles.Count == 0 ) return;
	
			GridColumnStylesCollection coll	= TableStyles[0].GridColumnStyles;
			int width	= 0;
			for( int i=0; i<coll.Count; ++i ) width  += coll[i].Width;

			// Room for ten rows, e.g. a row height of 16 gives 156 pixels.
			int theHeight = (PreferredRowHeight * 10) - 4;
			if ( width > MaxWidth ) 
			{
				Width = MaxWidth;		
				// When the columns are wider than MaxWidth a horizontal scrollbar appears, so one
				// extra row of height is added for it.
				theHeight += PreferredRowHeight;
			}
			else  
				Width = width;

			// The result is capped at the height offered by the caller.
			if ( theHeight > height ) 
				Height = height;
			else  
				Height = theHeight;
		}

		#region Overrides
		//Make sure these are overrided in any derived classes
		virtual protected DataTable CreateTable()
		{ 
			throw new Exception( "ExpenseGrid.CreateTable -  should not be here!" ); 
		}

		virtual protected void SetupColumns( CurrencyManager cm, DataGridTableStyle style )
		{ 
			throw new Exception( "ExpenseGrid.SetupColumns -  should not be here!" );
		}
		#endregion
	}
}
