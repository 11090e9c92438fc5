/*
 * Main writes each name in a NameCollection to trace output twice, then runs a 300 by 300 form
 * built by Form1.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Diagnostics;

namespace CustomCollection
{
	public class Form1 : System.Windows.Forms.Form
	{
		public Form1()
		{
			int [] values = new int [] {	12, 13, 45, 65, 23, 67, 23, 
									  	  43, 23, 10, 46, 34, 23, 34,
									  	  54, 345, 234, 234, 23, 99,
									  	  45, 23, 33, 33, 321, 43, 6,
									  	  76, 87, 9};
			foreach (int i in values)
			{
			}
			InitializeComponent();
		}
		private void InitializeComponent()
		{
			this.Size = new Size(300, 300);
			this.Text = "Form1";
		}

		[STAThread]
		static void Main()
		{
			NameCollection names = new NameCollection();
			foreach (String name in names)
			{
				Trace.WriteLine(name);
			}
			// This second pass lists the names again because foreach calls GetEnumerator anew,
			// which returns a fresh enumerator.
			foreach (String name in names)
			{
				Trace.WriteLine(name);
			}

			Application.Run(new Form1());
		}
	}
}
