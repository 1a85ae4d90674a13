using System;
using System.Windows.Forms;

namespace Connect_C
{
	static class Program
	{
		/// <summary>
		/// Entry point: runs the main window until it closes.
		/// </summary>
		[STAThread]
		static void Main()
		{
			Application.EnableVisualStyles();
			Application.Run(new Form1());
		}
	}
}
