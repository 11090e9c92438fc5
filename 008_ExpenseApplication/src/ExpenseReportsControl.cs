/*
 * Hosts an expense report grid with row headers hidden, anchored so that it fills the control and
 * follows its resizing. The constructor builds the grid and then finishes its setup with this
 * control's binding context under the name ExpenseReport. The grid and its row data are handed
 * straight through to callers.
 */
#region Using directives

using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;


#endregion

namespace ExpenseApplication
{
	public class ExpenseReportsControl : System.Windows.Forms.UserControl
	{
		
		private ExpenseReportGrid m_ReportGrid;
      
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;
      
		#region Constructor
		public ExpenseReportsControl()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
         
         // Must come after InitializeComponent, which creates m_ReportGrid.
         m_ReportGrid.FinishConstructing( this.BindingContext, "ExpenseReport" );
		}
		#endregion

		#region Dispose
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		#endregion

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
         this.m_ReportGrid = new ExpenseReportGrid();
         ((System.ComponentModel.ISupportInitialize)(this.m_ReportGrid)).BeginInit();
         this.SuspendLayout();
         // 
         // m_ReportGrid
         // 
         this.m_ReportGrid.Anchor = ( (System.Windows.Forms.AnchorStyles)( ( ( System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom ) | System.Windows.Forms.AnchorStyles.Left ) | System.Windows.Forms.AnchorStyles.Right ) );
         this.m_ReportGrid.BackgroundColor = System.Drawing.SystemColors.Control;
         this.m_ReportGrid.BorderStyle = System.Windows.Forms.BorderStyle.None;
         this.m_ReportGrid.DataMember = "";
         this.m_ReportGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText;
         this.m_ReportGrid.Name = "m_ReportGrid";
         this.m_ReportGrid.RowHeadersVisible = false;
         this.m_ReportGrid.Size = new System.Drawing.Size(272, 184);
         this.m_ReportGrid.TabIndex = 0;
         // 
         // ExpenseReportsControl
         // 
         this.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                      this.m_ReportGrid});
         this.Name = "ExpenseReportsControl";
         this.Size = new System.Drawing.Size(272, 184);
         ((System.ComponentModel.ISupportInitialize)(this.m_ReportGrid)).EndInit();
         this.ResumeLayout(false);

		} // end method InitializeComponent
		#endregion

      public ExpenseGrid Grid {
         get {
            return m_ReportGrid;
         }
      }

      /// <summary>
      /// Reads and writes go straight to the grid, and this control keeps no copy of the list.
      /// </summary>
      public ArrayList RowData {
         get {
            return m_ReportGrid.RowData;
         }
         set {
            m_ReportGrid.RowData = value;
         }
      } // property RowData


   } // end of class ExpenseReportsControl
   
} // end of namespace ExpenseApplication
