/*
 * Shows an unhandled UI-thread exception, with its message and stack trace, in an
 * Abort/Retry/Ignore box. Abort exits the application; any other choice returns and lets the
 * application carry on.
 */
namespace OPUS.Main
{
	using System;
	using System.Threading;
	using System.Windows.Forms;

	public class CustomExceptionHandler
	{
		public void OnThreadException(object sender, ThreadExceptionEventArgs t)
		{
			DialogResult result = DialogResult.Cancel;
			try
			{
				result = this.ShowExceptionDialog(t.Exception);
			}
			catch
			{
				// If showing the detailed dialog fails, a minimal box is tried instead, and the
				// application exits in either case.
				try
				{
					String tmpApplicationInfo = String.Format("{0} {1}", Application.ProductName, Application.ProductVersion);
					MessageBox.Show("Fatal Error", 
						tmpApplicationInfo, 
						MessageBoxButtons.AbortRetryIgnore, 
						MessageBoxIcon.Stop);
				}
				finally
				{
					Application.Exit();
				}
			}

			// Exits the program when the user clicks Abort.
			if (result == DialogResult.Abort)
				Application.Exit();
		}


		public DialogResult ShowExceptionDialog(Exception e)
		{
			String strErrorMessage = "An error occurred please contact the adminstrator with the following information:\n\n"+e.Message+"\n\nStack Trace:\n"+e.StackTrace;
			String strApplicationInfo = String.Format("{0} {1}", Application.ProductName, Application.ProductVersion);
            return MessageBox.Show(strErrorMessage, strApplicationInfo, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Stop);
		}
	}

}
