/*
 * Loads the stored HelseID data when the form is built, shows the client name, supported services
 * and upload time taken from the single Certificate row, and enables Save once such a row exists.
 * The "..." button reads a chosen .json file into bytes and checks its required keys. It then
 * either overwrites the current row or adds a new one, and refreshes the display. Save writes only
 * pending DataSet changes, accepts them, then calls ResetCanVerifyGuardians on the shared global
 * instance.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.IO;
using Newtonsoft.Json;

namespace OPUS.UI.Main
{
    public partial class frmHealthID : General.frmBase
    {
        private Global.OpusGlobal _opusGlobal = Global.OpusGlobal.Instance();
        private DataAccess.Dental.CertificateFetcher _fetcher = new DataAccess.Dental.CertificateFetcher();
        /// <summary>
        /// Holds the Certificate table. Row 0 is treated as the current HelseID, and edits stay as
        /// pending DataSet changes until Save writes them.
        /// </summary>
        private DataSet _dsHealthID;

        public frmHealthID()
        {
            InitializeComponent();
            Translate();

            // Fetching must follow InitializeComponent and Translate, because InitializeHealthID
            // writes into the controls and overwrites the translated label captions.
            _dsHealthID = _fetcher.GetHealthID();

            InitializeHealthID();
        }

        private void InitializeHealthID()
        {
            // The display runs only for exactly one row. With zero rows the labels keep their
            // plain captions and Save stays disabled, as set in the designer.
            if (_dsHealthID.Tables["Certificate"].Rows.Count == 1)
            {
                DisplayHealthIDInfo();

                // Non-empty text here is what btnHelseID_Click later reads as "a certificate is
                // already loaded", which triggers its replace prompt.
                txtHelseID.Text = Properties.Resources.frmHealthID_HealthIDLoaded;
                cmdSave.Enabled = true;
            }
        }

        private void Translate()
        {
            Text = Properties.Resources.frmHealthID_Text;
            lblSupportedServices.Text = Properties.Resources.frmHealthID_lblSupportedServices + ":";
            lblClientName.Text = Properties.Resources.frmHealthID_lblClientName + ":";
            lblUploadedDate.Text = Properties.Resources.frmHealthID_lblUploadedDate + ":";
            lblHealthID.Text = Properties.Resources.frmHealthID_lblHealthID + ":";

            cmdSave.Text = General.Properties.Resources.cmdSave_Text;
            cmdClose.Text = General.Properties.Resources.cmdClose_Text;
        }

        private void DisplayHealthIDInfo()
        {
            List<string> supportedServices = new List<string>();
            string clientName = "";

            DataRow dr = _dsHealthID.Tables["Certificate"].Rows[0];

            try
            {
                // The Certificate column holds UTF-8 JSON bytes. Any parse error or missing key
                // falls into the empty catch, so the labels below are still set, with an empty
                // service list or client name.
                dynamic healtDynamic = JsonConvert.DeserializeObject<dynamic>(System.Text.Encoding.UTF8.GetString((byte[])dr["Certificate"]));
                clientName = (string)healtDynamic["clientName"];
                dynamic scopes = healtDynamic["scopes"];
                // Services are found by substring search in the serialized scopes text. For
                // example, a scope containing "sfm.api/sfm.api" adds "SFM".
                if (scopes.ToString().IndexOf("persontjenesten") > 0)
                {
                    supportedServices.Add("Persontjenesten");
                }
                if (scopes.ToString().IndexOf("sfm.api/sfm.api") > 0)
                {
                    supportedServices.Add("SFM");
                }

            }
            catch
            {
            }

            // With both services found, the joined text reads "Persontjenesten, SFM".
            lblSupportedServices.Text = Properties.Resources.frmHealthID_lblSupportedServices + ":" + String.Join(", ", supportedServices);
            lblClientName.Text = Properties.Resources.frmHealthID_lblClientName + ": " + clientName;

            string uploadDate = Properties.Resources.frmHealthID_UploadedDateUnknown;
            // UploadedDate may be DBNull, and then the unknown-date resource text is shown
            // instead.
            if (dr["UploadedDate"] != DBNull.Value)
            {
                DateTime paramDT = (DateTime)dr["UploadedDate"];
                uploadDate = paramDT.ToShortDateString() + " " + paramDT.ToShortTimeString();
            }

            lblUploadedDate.Text = Properties.Resources.frmHealthID_lblUploadedDate + ": " + uploadDate;

        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            // HasChanges is false until a file has been loaded since opening or since the last
            // save. AcceptChanges then clears the pending state, so a second click writes nothing.
            if (_dsHealthID.HasChanges())
            {
                DataAccess.Dental.CertificateModifier mod = new DataAccess.Dental.CertificateModifier();
                mod.UpdateHealthID(_dsHealthID);
                _dsHealthID.AcceptChanges();
                _opusGlobal.ResetCanVerifyGuardians();
            }
        }

        /// <summary>
        /// Accepts the buffer only if clientName, authority and clientId are non-blank and scopes
        /// has at least one entry.
        /// </summary>
        private bool Validate(byte[] buffer)
        {
            try
            {
                dynamic healthIDDynamic = JsonConvert.DeserializeObject<dynamic>(System.Text.Encoding.UTF8.GetString(buffer));
                // Every field must be present: a missing key yields null and the .Value access throws,
                // and invalid JSON throws from DeserializeObject before this check; either is treated
                // as invalid.
                if (string.IsNullOrWhiteSpace(healthIDDynamic["clientName"].Value)
                    || string.IsNullOrWhiteSpace(healthIDDynamic["authority"].Value)
                    || string.IsNullOrWhiteSpace(healthIDDynamic["clientId"].Value)
                    || healthIDDynamic["scopes"].Count == 0)
                {
                    return false;
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        private void btnHelseID_Click(object sender, EventArgs e)
        {
            Guid existingCertificateGUID = Guid.Empty;

            // When the user confirms a replacement, the GUID of row 0 is captured so that row is
            // overwritten. If the value is missing or is not a Guid, the catch leaves Guid.Empty
            // and a new row is added instead.
            if (txtHelseID.Text != "")
            {
                if (General.UserMessage.ShowWarningQuestion(Properties.Resources.frmHealthID_CertificateAlreadyLoaded) == DialogResult.Yes)
                {
                    try
                    {
                        existingCertificateGUID = (Guid)_dsHealthID.Tables["Certificate"].Rows[0]["CertificateGUID"];
                    }
                    catch
                    {
                    }
                }
                else
                {
                    return;
                }
            }

            dlgOpenCertificate.InitialDirectory = "c:\\";
            dlgOpenCertificate.FileName = "";
            dlgOpenCertificate.Filter = @"HelseID (*.json)|*.json";
            dlgOpenCertificate.FilterIndex = 1;
            dlgOpenCertificate.RestoreDirectory = true;

            if (dlgOpenCertificate.ShowDialog() == DialogResult.OK)
            {
                System.IO.Stream stream = dlgOpenCertificate.OpenFile();
                if (stream != null)
                {
                    Byte[] filebuffer;

                    try
                    {
                        FileInfo fileInfo = new FileInfo(dlgOpenCertificate.FileName);
                        // The buffer is sized from the file length on disk and cast to int.
                        int filesize = (int)fileInfo.Length;

                        filebuffer = new byte[filesize];

                        stream.Read(filebuffer, 0, filesize);

                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                    finally
                    {
                        stream.Close();
                    }

                    if (Validate(filebuffer))
                    {
                        if (existingCertificateGUID != Guid.Empty)
                        {
                            // Looks up the row whose GUID was captured above. Assigning its
                            // columns marks it modified, so HasChanges becomes true and Save will
                            // write it.
                            DataRow dtr = _dsHealthID.Tables["Certificate"].Select("CertificateGUID = '" + existingCertificateGUID.ToString() + "'")[0];

                            dtr["Certificate"] = filebuffer;
                            dtr["UploadedDate"] = DateTime.Now;
                        }
                        else
                        {
                            // Nytt sertifikat
                            DataRow dr = _dsHealthID.Tables["Certificate"].NewRow();

                            // A new row gets a fresh GUID. Adding it marks the DataSet as changed
                            // for Save.
                            dr["CertificateGUID"] = Guid.NewGuid();
                            dr["Certificate"] = filebuffer;
                            dr["UploadedDate"] = DateTime.Now;

                            _dsHealthID.Tables["Certificate"].Rows.Add(dr);
                        }

                        // Re-runs the display, which refreshes the labels, sets the loaded text
                        // and enables Save when the table holds exactly one row.
                        InitializeHealthID();
                    }
                    else
                    {
                        General.UserMessage.ShowWarning(Properties.Resources.frmHealthID_InvalidHealthID);
                    }

                }
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
