/*
 * Starts the Windows Forms message loop with the repair form.
 */
using System;
using System.Windows.Forms;

namespace Reparera
{
	static class Program
	{
		[STAThread]
		static void Main()
		{
			Application.Run(new frmRepair());
		}
	}
}
