/*
 * Wraps the QuavoRo web service client for login, case creation, file upload, opening a case and
 * checking a session. Every method except Login takes a session id from the caller. Each instance
 * owns its own client, built from the URL given to the constructor.
 */
using System;
using System.IO;

namespace OPUS.DataAccess.Main.ExternalService
{
    public class QuavoRoExternalService : ExternalService
    {
        private QuavoRoServices _quavoRoService;
        private string _name = "QuavoRo";

        public QuavoRoExternalService(string url)
        {
            // Only null is rejected; an empty URL still builds a client.
            if (url == null)
            {
                throw new Exception("The Url to the Service was not specified");
            }
            this._quavoRoService = new QuavoRoServices(url);
        }

        public string Login(string username, string password)
        {
            return _quavoRoService.Login("QUAVORO_APPLICATION_KEY", username, password);
        }

        public bool CreateNewCase(string sessionId, string firstName, string lastName, string personalNo, string subject)
        {
            return _quavoRoService.NewCase(sessionId, firstName, lastName, personalNo, subject);
        }

        public void UploadFile(string sessionId, string filename)
        {
            try
            {
                // Only the file name, without its directory, is sent along with the bytes.
                string fname = System.IO.Path.GetFileName(filename);
                System.IO.FileInfo FI = new System.IO.FileInfo(filename);
                long fLen = Convert.ToInt64(FI.Length);

                System.IO.FileStream fs = new FileStream(filename, System.IO.FileMode.Open, System.IO.FileAccess.Read);
                System.IO.BinaryReader br = new BinaryReader(fs);

                // The whole file is read into memory as one array before the upload.
                byte[] b = br.ReadBytes((int)fLen);
                br.Close();

                _quavoRoService.UploadFile(b, fname, sessionId);
                fs.Close();
            }
            catch (Exception ex)
            {
                // The error is written to the console and then rethrown with throw;, which keeps
                // the original stack trace for the caller.
                Console.Write("Error uploading file: " + ex.Message);
                throw;
            }
        }

        public string OpenCase(string sessionId)
        {
            return _quavoRoService.OpenCase(sessionId);
        }

        public bool IsSessionValid(string sessionId)
        {
            return _quavoRoService.SessionStatus(sessionId);
        }

        public override string Name
        {
            get { return _name; }
        }

    }
}
