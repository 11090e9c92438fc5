/*
 * Wraps an expense editing grid in a resizable control and adds up the Total column of the grid's
 * table. The constructor builds the grid, finishes its setup with this control's binding context,
 * and then computes a first total. After that, each current-cell change commits edits and repaints
 * the grid, and each resize refits the grid's last column to the control's size.
 */
#region Using directives

using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Windows.Forms;



using ExpenseApplication;

#endregion

namespace ExpenseApplication
{
	public class ExpenseEditorCore : System.Windows.Forms.UserControl
	{		
		private ExpenseEditorGrid m_ExpenseEditor;
		private System.ComponentModel.Container components = null;
		
		#region Constructor
		public ExpenseEditorCore()
		{
						
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();

			// Must come after InitializeComponent, which creates m_ExpenseEditor. The grid gets
			// this control's BindingContext under the name ExpenseEditor.
			m_ExpenseEditor.FinishConstructing( this.BindingContext, "ExpenseEditor" );
			
			CalculateTotal();
		} // end of Constructor
		#endregion //

		#region Dispose
		protected override void Dispose( bool disposing )
		{
			if ( disposing )
			{
				if ( components != null )
				{
					components.Dispose();
				}
			}

			base.Dispose( disposing );
		}
		#endregion

		#region InitializeComponent
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.m_ExpenseEditor = new ExpenseEditorGrid();
			((System.ComponentModel.ISupportInitialize)(this.m_ExpenseEditor)).BeginInit();
			this.SuspendLayout();
			// 
			// m_ExpenseEditor
			// 
			this.m_ExpenseEditor.Anchor = ( (System.Windows.Forms.AnchorStyles)( ( ( System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom ) | System.Windows.Forms.AnchorStyles.Left ) | System.Windows.Forms.AnchorStyles.Right ) );
			this.m_ExpenseEditor.BackgroundColor = System.Drawing.SystemColors.Control;
			this.m_ExpenseEditor.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.m_ExpenseEditor.DataMember = "";
			this.m_ExpenseEditor.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.m_ExpenseEditor.HeaderForeColor = System.Drawing.SystemColors.ControlText;
			this.m_ExpenseEditor.Name = "m_ExpenseEditor";
			this.m_ExpenseEditor.Size = new System.Drawing.Size(664, 168);
			this.m_ExpenseEditor.TabIndex = 14;
			this.m_ExpenseEditor.CurrentCellChanged += new System.EventHandler(this.m_ExpenseEditor_CurrentCellChanged);
			// 
			// ExpenseEditorCore
			// 
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.m_ExpenseEditor});
			this.Name = "ExpenseEditorCore";
			this.Size = new System.Drawing.Size(664, 168);
			this.Resize += new System.EventHandler(this.ExpenseEditorCore_Resize);
			this.Load += new System.EventHandler(this.ExpenseEditorCore_Load);
			((System.ComponentModel.ISupportInitialize)(this.m_ExpenseEditor)).EndInit();
			this.ResumeLayout(false);

		} // end method InitializeComponent
		#endregion
		#endregion

      public ArrayList RowData {
         get {
            return m_ExpenseEditor.RowData;
         }
         set {
            m_ExpenseEditor.RowData = value;
         }
      } // property RowData

      /// <summary>
      /// The total is recomputed on every read; no running total is stored.
      /// </summary>
      public Decimal Total {
         get {
            return CalculateTotal();
         }
      } // property Total
            
      private Decimal CalculateTotal()
      {
         Decimal Res = 0;
         
         // Rows whose Total is DBNull are skipped, so rows with Totals 10.50, empty and 4.25 give
         // 14.75. An empty table gives 0.
         foreach( DataRow Row in m_ExpenseEditor.DataTable.Rows )
            // :IMPORTANT: Don't forget DBNull checking .
            if( Row["Total"] != DBNull.Value )
               Res += Convert.ToDecimal( Row["Total"] );
            
         return Res;
      }
      
		private void m_ExpenseEditor_CurrentCellChanged(object sender, System.EventArgs e)
		{
         m_ExpenseEditor.AcceptChanges();
         CalculateTotal();
         // Mono's grid repaints only the edited cell; the row's Total changed with it.
         m_ExpenseEditor.Invalidate();
		}

		private void ExpenseEditorCore_Resize(object sender, System.EventArgs e)
		{
			// Passes this control's own width and height. The grid is anchored on all four sides,
			// so it grows and shrinks with the control.
			m_ExpenseEditor.AdjustLastColumn( this.Width, this.Height );
		}
      
      public ExpenseGrid Grid {
         get {
            return m_ExpenseEditor;
         }
      }

		private void ExpenseEditorCore_Load(object sender, System.EventArgs e)
		{
		
		}
	}
}
