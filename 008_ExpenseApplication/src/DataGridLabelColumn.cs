/*
 * Draws a read-only grid cell as currency text. It uses a label's font and colors and reads the
 * value from the bound row when it paints. Each Paint overload leads to the five-argument one,
 * which fills the cell, formats the value through GetText and places the text. Edit, Commit and
 * Abort do no work, so the cell never opens an editor.
 */
using System;
using System.Drawing;
using System.Windows;
using System.Windows.Forms;

///////////////////////////////////////////////////////////////////////////////
//	Wrapper for a label
///////////////////////////////////////////////////////////////////////////////
namespace ExpenseApplication {
	internal class DataGridLabelColumn : DataGridColumnStyle {

		private Label				m_Label = new Label();
		private string			m_FormatString = "";

		
		internal DataGridLabelColumn( System.ComponentModel.PropertyDescriptor pd ) : base( pd ) {
		}


		internal Label Label {
			get{return m_Label;}
		}
		
		internal string FormatString {
			get{return m_FormatString;}
			set{m_FormatString = value;}
		}
		
		////////////////////////////////////////////////////////////////////////
		//
		//  Overridden methods
		//
		////////////////////////////////////////////////////////////////////////
		protected override void Abort(int rowNum) {}

		/// <summary>
		/// Reports success without writing anything back, since Edit never opens an editor.
		/// </summary>
		protected override bool Commit(CurrencyManager dataSource, int rowNum) {return true;}

		protected override void Edit(CurrencyManager source, int rowNum, Rectangle bounds, bool readOnly, string instantText, bool cellIsVisible) {}

		/// <summary>
		/// Measures "Ay" in the label font, a capital plus a descender, so the minimum height fits
		/// one full line of text.
		/// </summary>
		protected override int GetMinimumHeight() {
			int minHeight = 8;
			Graphics g = null;
			try {
				g = m_Label.CreateGraphics();
				minHeight = GetPreferredSize(g, "Ay").Height;
			}
			finally {
				g.Dispose();
			}
			return minHeight;
		}
		
		protected override int GetPreferredHeight(Graphics g, object thing) { 
			return GetPreferredSize(g, thing).Height;
		}

		/// <summary>
		/// Any exception while measuring yields a 0 by 0 size instead of propagating, including a
		/// null value whose ToString fails. Fractions are truncated, so a 52.7 by 13.9 measurement
		/// gives 52 by 13.
		/// </summary>
		protected override Size GetPreferredSize(Graphics g, object thing) {
			Size size;
			try {
				SizeF s = g.MeasureString( thing.ToString(), m_Label.Font);
				size = new Size((int)s.Width, (int)s.Height);
			}
			catch (Exception) {
				return new Size(0,0);
			}
			return size;
		}
		
		protected override void Paint(Graphics g, Rectangle bounds, CurrencyManager source, int rowNum) {
			Paint(g, bounds, source, rowNum, false);
		}
		
		// Mono's DataGrid paints cells through this overload, whose base draws nothing there.
		protected override void Paint(Graphics g, Rectangle bounds, CurrencyManager source, int rowNum, Brush backBrush, Brush foreBrush, bool alignToRight) {
			Paint(g, bounds, source, rowNum, alignToRight);
		}
		
		protected override void Paint(Graphics g, Rectangle bounds, CurrencyManager source, int rowNum, bool alignToRight) {
			// The background brush is disposed and replaced by the text brush inside the try, so
			// the finally block releases whichever brush is current.
			Brush b = new SolidBrush( m_Label.BackColor );
			try {
				g.FillRectangle( b, bounds );
				b.Dispose();
				b = new SolidBrush( m_Label.ForeColor );

				// Get cell value, convert to string, calc location, and output
				object obj		= GetColumnValueAtRow(source, rowNum);
				string text		= GetText(obj);
				SizeF size		= g.MeasureString( text, m_Label.Font );
				int iXOffset	= 0;
				// Centers the text vertically: a 20 pixel cell with 14 pixel text gives 3. Only
				// Right alignment shifts it horizontally: an 80 wide cell with 50 wide text gives
				// 30.
				int iYOffset	= ( bounds.Height - (int)size.Height ) / 2;
				if ( Alignment == HorizontalAlignment.Right ) {
					iXOffset = bounds.Width - (int)size.Width;
				}	
				Rectangle offsetRect = new Rectangle( bounds.X + iXOffset, bounds.Y + iYOffset, bounds.Width, bounds.Height );
				g.DrawString( text, m_Label.Font, b, offsetRect );
			}
			finally {
				b.Dispose();
			}
		}
		
		/// <summary>
		/// Anything other than DBNull or null is converted to decimal and formatted as currency, so
		/// 1234.5 becomes $1,234.50.
		/// </summary>
		private string GetText(object thing) {
			if (thing == System.DBNull.Value)
				return NullText;     // Output the NullText
			else if (thing == null)
				return String.Empty; // Empty string
			else 
				return Convert.ToDecimal(thing).ToString("$###,##0.00");
		}

	}
}
