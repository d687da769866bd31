// Left out (see OpusArrivalRegister.csproj): App.Run() opens frmLogin, which waits for 067's LoadComboBox (left out there).

namespace OpusArrivalRegister
{
    public partial class App
    {
        public void Run() {
            frmLogin frmLogin;
            System.Windows.Forms.DialogResult result;
            int intBusID;
            
            try {
                System.Windows.Forms.Application.EnableVisualStyles();

                // ' /
                // ' / Login
                // ' /
                frmLogin = new frmLogin();
                result = frmLogin.ShowDialog();
                // The business ID is taken from the login form before it is disposed, whatever the
                // dialog returned.
                intBusID = frmLogin.BusinessID;
                frmLogin.Dispose();
                System.GC.Collect();
   
                // ' /
                // ' / Start main form
                // ' /
                if (result == System.Windows.Forms.DialogResult.OK) {
                    // Only an OK login opens the kiosk, maximized as standalone, for that
                    // business; Application.Run blocks until the kiosk window closes, for example
                    // on the exit code.
                    System.Windows.Forms.Application.Run(new AnkomstMainForm(true,intBusID));
                }
            }
            catch (System.Exception ex) {
                // Any exception from login or kiosk ends Run and is reported only to trace output.
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
            }
        }
    }
}
