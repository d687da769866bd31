/*
 * Reads a tab-separated register file into dsRead, compares its rows with patient data from the
 * main web service, and builds announcement rows in dsAnn for review and import. One of the three
 * read buttons picks the file layout and sets type. cmdProcess_Click then uses type to choose
 * ProcessChild, ProcessAdult or ProcessDeceased, which fill dsAnn and show it in the grid.
 * cmdImport_Click sends dsAnn to the service, runs the automatic update and writes an audit
 * record. The buttons enforce the order read, process, import: process is enabled only after a
 * successful read, and import only after processing has produced at least one announcement.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.Global;
using System.Data;
using System.IO;
using System.Text;
using OPUS.General;
using OPUS.Main;
using OPUS.Data;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Data.Main;

namespace OPUS.UI.Main
{
    public partial class frmKIR : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Holds the rows of the last file read, in its "Patient" or "Deceased" table. It is
        /// replaced on every read attempt and cleared after processing.
        /// </summary>
        dsKIR dsRead;
        /// <summary>
        /// Announcement rows built by the last processing run and shown in the grid. After an
        /// import it is replaced by the set the service returns.
        /// </summary>
        dsAnnouncement dsAnn;
        /// <summary>
        /// Announcement settings loaded once in the constructor. getAuto reads its
        /// "AnnouncementArea" and "AnnouncementSetting" tables to pick a process type per postal
        /// code.
        /// </summary>
        DataSet settings;
        /// <summary>
        /// Says which file layout was read last and so which processing routine cmdProcess_Click
        /// runs. It stays none until a read succeeds.
        /// </summary>
        public enum KIRType
        {
            none = 0,
            child = 1,
            adult = 2,
            deceased=3
        }
        /// <summary>
        /// Set only by the three read buttons after a successful read. cmdImport_Click also checks
        /// it to decide whether the last-import setting is saved.
        /// </summary>
        private KIRType type;
        public frmKIR()
        {
            InitializeComponent();
            // Fetched here rather than during processing, so every getAuto call in a session uses
            // the same snapshot of area and setting rows.
            this.settings = OpusGlobal.Instance().MainWebService.GetAnnouncementSettings(0);
            // Only rows whose UppdDatum ticks are strictly greater than this picker value are
            // compared against the database. The default therefore limits processing to the last
            // month of updates.
            this.dtpLastImport.Value = System.DateTime.Now.AddMonths(-1);
            // Both actions stay disabled until a file has been read, which keeps the read,
            // process, import order.
            this.cmdImport.Enabled = false;
            this.cmdProcess.Enabled = false;
        }

        /// <summary>
        /// Reads a patient-layout file and marks it as child data. Processing then also reports
        /// children missing from the file as moved out.
        /// </summary>
        private void cmdChild_Click(object sender, EventArgs e)
        {
            if (ReadPatientFile())
            {
                type = KIRType.child;
                this.lblHeader.Text = "Barn";
                this.lblCounter.Text = dsRead.Tables["Patient"].Rows.Count.ToString() + " rader";
                this.cmdProcess.Enabled = true;
                // Import is disabled after each new read, so announcements from an earlier run
                // cannot be imported until the new file has been processed.
                this.cmdImport.Enabled = false;
            }            
        }

        /// <summary>
        /// Uses the same nine-column layout as the child button. Only type differs, and that
        /// selects ProcessAdult.
        /// </summary>
        private void cmdAdults_Click(object sender, EventArgs e)
        {
            if (ReadPatientFile())
            {
                type = KIRType.adult;
                this.lblHeader.Text = "Vuxna";
                this.lblCounter.Text = dsRead.Tables["Patient"].Rows.Count.ToString() + " rader";
                this.cmdProcess.Enabled = true;
                this.cmdImport.Enabled = false;
            }
        }

        private void cmdDeceased_Click(object sender, EventArgs e)
        {
            // A failed or cancelled read leaves type, labels and buttons as they were.
            if (ReadDeceasedFile())
            {
                type = KIRType.deceased;
                this.lblHeader.Text = "Avlidna";
                this.lblCounter.Text = dsRead.Tables["Deceased"].Rows.Count.ToString() + " rader";
                this.cmdProcess.Enabled = true;
                this.cmdImport.Enabled = false;
            }
        }

        /// <summary>
        /// Returns true once the file has been parsed and bound to the grid, even when no rows
        /// qualified. It returns false on a cancelled dialog, a missing file or a line without
        /// exactly nine fields.
        /// </summary>
        private bool ReadPatientFile()
        {
            // Resets the bar, which shows progress from the previous processing run.
            this.progressBar1.Value = this.progressBar1.Minimum;
            if (this.openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                if (File.Exists(this.openFileDialog1.FileName))
                {
                    string line;
                    StreamReader sr = null;

                    // A fresh dataset is created before parsing. If parsing stops on a bad line,
                    // dsRead already holds only the partial new rows.
                    this.dsRead = new dsKIR();
                    try
                    {
                        sr = new StreamReader(this.openFileDialog1.FileName, Encoding.Default);
                        while ((line = sr.ReadLine()) != null)
                        {
                            // Fields are split on tabs only and kept untrimmed. A blank line
                            // yields one field and so stops the whole read with the column
                            // message.
                            string[] buf = line.Split('\t');
                            if (buf.GetLength(0) != 9)
                            {
                                MessageBox.Show("Filen ska innehålla följande kolumner:" + Environment.NewLine +
                                    "Personnr, Namn, Adress, Postnr, Ort, Uppd.datum, SAdress, SPostnr, SOrt");
                                return false;
                            }
                            int birthYear;
                            // Rows whose first field does not start with four digits are skipped
                            // rather than rejected. For example, a header line beginning
                            // "Personnr" gives "Pers", which fails TryParse and is dropped.
                            if (buf[0].Trim().Length >= 4 && int.TryParse(buf[0].Trim().Substring(0, 4), out birthYear))
                            {
                                DataRow r = dsRead.Tables["Patient"].NewRow();
                                r["PersonNr"] = buf[0];
                                r["Namn"] = buf[1];
                                r["Adress"] = buf[2];
                                r["PostNr"] = buf[3];
                                r["Ort"] = buf[4];
                                r["UppdDatum"] = buf[5];
                                r["SAdress"] = buf[6];
                                r["SPostNr"] = buf[7];
                                r["SOrt"] = buf[8];
                                dsRead.Tables["Patient"].Rows.Add(r);
                            }
                        }
                    }
                    finally
                    {
                        if (sr != null)
                            sr.Close();
                    }
                    // Binding happens only after the reader is closed in the finally block, which
                    // also runs on the early return from a bad line.
                    this.dgvMain.DataSource = dsRead.Tables["Patient"];
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Same flow as ReadPatientFile but for the four-column deceased layout, filling the
        /// "Deceased" table instead.
        /// </summary>
        private bool ReadDeceasedFile()
        {
            this.progressBar1.Value = this.progressBar1.Minimum;
            if (this.openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                if (File.Exists(this.openFileDialog1.FileName))
                {
                    string line;
                    StreamReader sr = null;

                    this.dsRead = new dsKIR();
                    try
                    {
                        sr = new StreamReader(this.openFileDialog1.FileName, Encoding.Default);
                        while ((line = sr.ReadLine()) != null)
                        {
                            string[] buf = line.Split('\t');
                            // Any line that does not split into exactly four tab-separated fields
                            // aborts the read and leaves the grid bound to its previous source.
                            if (buf.GetLength(0) != 4)
                            {
                                MessageBox.Show("Filen ska innehålla följande kolumner:" + Environment.NewLine +
                                    "Personnr, Namn, Avregdat, Bearbdat");
                                return false;
                            }
                            int birthYear;
                            // As in the patient reader, lines without a four-digit numeric start,
                            // such as a header, are silently skipped.
                            if (buf[0].Trim().Length >= 4 && int.TryParse(buf[0].Trim().Substring(0, 4), out birthYear))
                            {
                                DataRow r = dsRead.Tables["Deceased"].NewRow();
                                r["PersonNr"] = buf[0];
                                r["Namn"] = buf[1];
                                r["Avregdat"] = buf[2];
                                r["Bearbdat"] = buf[3];
                                dsRead.Tables["Deceased"].Rows.Add(r);
                            }
                        }
                    }
                    finally
                    {
                        if (sr != null)
                            sr.Close();
                    }
                    this.dgvMain.DataSource = dsRead.Tables["Deceased"];
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Runs the routine chosen by type, then rebinds the grid to the announcements and hides
        /// internal columns. Any exception, including one from a routine, lands in the single catch
        /// below.
        /// </summary>
        private void cmdProcess_Click(object sender, EventArgs e)
        {
            try
            {
                Cursor c = Cursor.Current;
                Cursor.Current = Cursors.WaitCursor;
                // Disabled before the work starts because dsRead is cleared afterwards. Running it
                // again without a new read would have no input rows.
                this.cmdProcess.Enabled = false;

                switch (type)
                {
                    case KIRType.none:
                        MessageBox.Show("Läs in någon fil först");
                        break;
                    case KIRType.child:
                        ProcessChild();
                        // Clearing the read data after processing means the grid can only show the
                        // announcements from here on.
                        this.dsRead.Clear();
                        break;
                    case KIRType.adult:
                        ProcessAdult();
                        this.dsRead.Clear();
                        break;
                    case KIRType.deceased:
                        ProcessDeceased();
                        this.dsRead.Clear();
                        break;
                }
                // The grid is rebound to the new dsAnn, so any type other than none must have
                // created it before this line runs.
                this.dgvMain.DataSource = dsAnn.Tables["Announcement"];
                this.lblHeader.Text = "Aktuella aviseringar";
                this.lblCounter.Text = dsAnn.Tables["Announcement"].Rows.Count.ToString() + " rader";
                // These columns exist in the Announcement table but are hidden from review. A
                // missing column name would throw and end in the catch.
                this.dgvMain.Columns["AnnouncementID"].Visible = false;
                this.dgvMain.Columns["Company_ID"].Visible = false;
                this.dgvMain.Columns["ProcessEmployee_ID"].Visible = false;
                this.dgvMain.Columns["ProcessUser_ID"].Visible = false;
                this.dgvMain.Columns["ProcessDate"].Visible = false;
                this.dgvMain.Columns["ProcessResult"].Visible = false;
                this.dgvMain.Columns["RegDate"].Visible = false;
                this.dgvMain.Columns["Reason2"].Visible = false;
                this.dgvMain.Columns["Address2"].Visible = false;
                this.dgvMain.Columns["SearchCriteria1"].Visible = false;
                this.dgvMain.Columns["SearchCriteria2"].Visible = false;
                this.dgvMain.Columns["SearchCriteria3"].Visible = false;
                this.dgvMain.Columns["Note"].Visible = false;
                this.dgvMain.Columns["BirthDate"].Visible = false;
                // Import is offered only when at least one announcement was produced, so an empty
                // result cannot be sent.
                if (dsAnn.Tables["Announcement"].Rows.Count > 0)
                    this.cmdImport.Enabled = true;
                Cursor.Current = c;
            }
            catch (Exception)
            {
                // Per-patient failures are caught inside CheckRow. This handler sees errors such
                // as an unparsable UppdDatum or a missing grid column.
                MessageBox.Show("Fel vid bearbetning");
            }
        }

        /// <summary>
        /// Works in two passes, each with its own progress range. First, each recently updated file
        /// row goes through CheckRow in child mode. Then each active child in the database whose
        /// person number is absent from the file becomes a moved-out announcement.
        /// </summary>
        private void ProcessChild()
        {
            this.dsAnn = new dsAnnouncement();
            this.progressBar1.Value = 0;
            this.progressBar1.Maximum = dsRead.Tables["Patient"].Rows.Count;
            List<string> psnList = new List<string>();
            List<string> psnListOld = new List<string>();
            
            foreach (DataRow row in dsRead.Tables["Patient"].Rows)
            {
                // Every file person number is collected regardless of its update date, so the
                // absence check in the second pass covers the whole file.
                psnList.Add(row["PersonNr"].ToString());
                //only compare Date part
                System.DateTime kirDate = new DateTime(int.Parse(row["UppdDatum"].ToString().Substring(0, 4)),
                                        int.Parse(row["UppdDatum"].ToString().Substring(4, 2)), int.Parse(row["UppdDatum"].ToString().Substring(6, 2)));
                System.Int64 kirDateTicks = kirDate.Ticks;
                System.Int64 lastimportDateTicks = this.dtpLastImport.Value.Ticks;
                // UppdDatum must start with a four-digit year, two-digit month and two-digit day.
                // A shorter or non-numeric value throws out to cmdProcess_Click and stops the
                // whole run.
                if (kirDate.Ticks > this.dtpLastImport.Value.Ticks)
                {
                    CheckRow(row, true);
                }
                // Math.Min keeps Value at or below Maximum, which ProgressBar requires, or it
                // throws.
                this.progressBar1.Value = Math.Min(this.progressBar1.Value + 1, this.progressBar1.Maximum);
            }
            int extAge = Functions.GetExtendedSwedishChildAge();
            
            // The age bound from Functions is passed straight to the service, which returns the
            // person numbers compared below.
            List<string> activeChildren = OpusGlobal.Instance().MainWebService.GetActiveChildrenFromDB(extAge);
            
            //inte med i fil
            List<string> notInFileChildren = new List<string>();
            // Matching is exact string equality against the untrimmed file field. A number with
            // stray spaces in the file counts as absent and yields a moved-out row.
            foreach (string psn in activeChildren)
            {
                if (!psnList.Contains(psn))
                    notInFileChildren.Add(psn);
            }

            // The bar is restarted for the second pass, so its range becomes the number of missing
            // children.
            this.progressBar1.Value = 0;
            this.progressBar1.Maximum = notInFileChildren.Count;
            foreach (string psn in notInFileChildren)
            {
                //hämta patient info
                DataSet dsPatient = OpusGlobal.Instance().MainWebService.GetPatientByPersonalNr(psn);
                // A child without a database row, or with an empty postal code, gets no
                // announcement, because getAuto needs the postal code.
                if (dsPatient.Tables["Patient"].Rows.Count > 0 &&
                        dsPatient.Tables["Patient"].Rows[0]["PostalCode"].ToString() != "")
                {
                    DataRow r = dsAnn.Tables["Announcement"].NewRow();
                    // Process type comes from the area settings for the child's current postal
                    // code. If that code matches no area, the fallback is 2, the same default as
                    // the two-argument getAuto.
                    r["ProcessType"] = this.getAuto(dsPatient.Tables["Patient"].Rows[0]["PostalCode"].ToString(),
                            (byte)AnnouncementReason.MovedOut, 2);
                    r["Customer_ID"] = dsPatient.Tables["Patient"].Rows[0]["ActorID"];
                    r["Address1"] = "";
                    r["Address2"] = "";
                    r["PostalCode"] = "";
                    // Address fields are left blank because no new address is known. The old
                    // postal code is kept only as a search criterion.
                    r["SearchCriteria1"] = dsPatient.Tables["Patient"].Rows[0]["PostalCode"].ToString(); ;
                    r["City"] = "";
                    r["FirstName"] = dsPatient.Tables["Patient"].Rows[0]["FirstName"].ToString();
                    r["LastName"] = dsPatient.Tables["Patient"].Rows[0]["LastName"].ToString();
                    r["PersonalNo"] = psn;
                    // BirthDate is built from the first eight characters of the person number,
                    // read as year, month and day.
                    r["BirthDate"] = new DateTime(int.Parse(psn.Substring(0, 4)), int.Parse(psn.Substring(4, 2)), int.Parse(psn.Substring(6, 2)));
                    r["Reason1"] = (byte)AnnouncementReason.MovedOut;
                    r["Company_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                    r["RegDate"] = System.DateTime.Now;
                    r["AnnouncementDate"] = System.DateTime.Now;
                    r["ProcessResult"] = 0;
                    // Both names must be non-empty for the row to be kept. A patient missing
                    // either name is dropped without notice.
                    if ("" != r["LastName"].ToString() && "" != r["FirstName"].ToString())
                    dsAnn.Tables["Announcement"].Rows.Add(r);
                }
                this.progressBar1.Value = Math.Min(this.progressBar1.Value + 1, this.progressBar1.Maximum);
            }
        }

        /// <summary>
        /// Only the date-filtered CheckRow pass runs here. Unlike ProcessChild, it does not look
        /// for database entries missing from the file.
        /// </summary>
        private void ProcessAdult()
        {
            this.dsAnn = new dsAnnouncement();
            this.progressBar1.Value = 0;
            this.progressBar1.Maximum = dsRead.Tables["Patient"].Rows.Count;
            foreach (DataRow row in dsRead.Tables["Patient"].Rows)
            {
                //compare date part only
                System.DateTime kirDate = new DateTime(int.Parse(row["UppdDatum"].ToString().Substring(0, 4)),
                                        int.Parse(row["UppdDatum"].ToString().Substring(4, 2)), int.Parse(row["UppdDatum"].ToString().Substring(6, 2)));
                // Same strict ticks comparison as in ProcessChild. A row updated exactly at the
                // picker value is skipped.
                if (kirDate.Ticks > this.dtpLastImport.Value.Ticks)
                {
                    CheckRow(row, false);
                }
                this.progressBar1.Value = Math.Min(this.progressBar1.Value + 1, this.progressBar1.Maximum);
            }
        }

        /// <summary>
        /// Compares one file row with the database patient and adds at most one announcement to
        /// dsAnn. When the patient exists, the reason comes from getReason. When it doesn't, a
        /// child row becomes NewBorn and an adult row yields nothing. Exceptions are shown per
        /// person and swallowed, so processing goes on with the next row.
        /// </summary>
        private void CheckRow(DataRow row, bool child)
        {
            try
            {
                DataSet dsPatient = OpusGlobal.Instance().MainWebService.GetPatientByPersonalNr(row["PersonNr"].ToString());
                DataRow r = dsAnn.Tables["Announcement"].NewRow();
                int reason = 0;
                bool marked = false;
                // The marker text must match exactly after trimming. Case differences are not
                // treated as marked.
                if (row["Adress"].ToString().Trim() == "Sekretessmarkering")
                    marked = true;
                // Customer_ID and SearchCriteria1 are set only in this branch or the child branch
                // below. Otherwise reason stays 0 and the row is never added.
                if (dsPatient.Tables["Patient"].Rows.Count > 0)
                {
                    reason = this.getReason(dsPatient.Tables["Patient"].Rows[0], row);
                    r["Customer_ID"] = dsPatient.Tables["Patient"].Rows[0]["ActorID"];
                    r["SearchCriteria1"] = dsPatient.Tables["Patient"].Rows[0]["PostalCode"].ToString();
                }
                else
                    if (child)
                    {
                        // A child in the file with no database record is treated as new.
                        // Customer_ID 0 and the file postal code stand in for the missing patient
                        // data.
                        reason = (byte)AnnouncementReason.NewBorn;
                        r["Customer_ID"] = 0;
                        r["SearchCriteria1"] = row["PostNr"].ToString();
                    }
                // This branch runs only when a database patient exists, because a non-zero reason
                // other than NewBorn can only come from getReason. A marked new-born falls to the
                // else branch.
                if (reason != 0 && reason != (byte)AnnouncementReason.NewBorn && marked == true)
                {
                    // If the database already carries the marker, nothing is added. Only the first
                    // change into marked status gives an announcement.
                    if (dsPatient.Tables["Patient"].Rows[0]["Address1"].ToString() != "Sekretessmarkering")
                    {
                        r["Reason1"] = reason;
                        r["ProcessType"] = (byte)AnnouncementProcessType.Manual;
                        r["Address1"] = "Sekretessmarkering";
                        r["PostalCode"] = "";
                        r["City"] = "";
                        r["FirstName"] = dsPatient.Tables["Patient"].Rows[0]["FirstName"].ToString();
                        r["LastName"] = dsPatient.Tables["Patient"].Rows[0]["LastName"].ToString();
                        r["PersonalNo"] = row["PersonNr"];
                        r["BirthDate"] = new DateTime(int.Parse(row["PersonNr"].ToString().Substring(0, 4)),
                                int.Parse(row["PersonNr"].ToString().Substring(4, 2)), int.Parse(row["PersonNr"].ToString().Substring(6, 2)));
                        r["Company_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                        r["RegDate"] = System.DateTime.Now;
                        r["AnnouncementDate"] = new DateTime(int.Parse(row["UppdDatum"].ToString().Substring(0, 4)),
                                                int.Parse(row["UppdDatum"].ToString().Substring(4, 2)), int.Parse(row["UppdDatum"].ToString().Substring(6, 2)));
                        r["ProcessResult"] = 0;
                        // The special-address fields are kept only as a three-line note, because
                        // the address itself is replaced by the marker.
                        if (row["SAdress"].ToString().ToUpper().Trim().Length > 0)
                        {
                            r["Note"] = row["SAdress"].ToString() + System.Environment.NewLine + row["SPostNr"].ToString() + System.Environment.NewLine +
                                row["SOrt"].ToString();
                        }
                        // Both database names must be non-empty for the marked announcement to be
                        // kept.
                        if (r["LastName"].ToString() != "" && r["FirstName"].ToString() != "")
                        dsAnn.Tables["Announcement"].Rows.Add(r);
                    }
                }
                else
                {
                    // Namn is split on commas with the surname first. For "AB, CD EF" the last
                    // name is "AB" and the first name is "CD EF". Parts after a second comma are
                    // ignored.
                    string[] splitted = row["Namn"].ToString().Split(new char[] { ',' });
                    if (reason != 0)
                    {
                        r["Reason1"] = reason;
                        // The process type uses the file's registered postal code, not the special
                        // postal code. When no area matches, getAuto falls back to manual.
                        r["ProcessType"] = this.getAuto(row["PostNr"].ToString(), reason);
                        // A non-empty special address takes precedence over the registered one for
                        // the announced address, mirroring the choice made in getReason.
                        if (row["SAdress"].ToString().ToUpper().Trim().Length > 0)
                        {
                            r["Address1"] = row["SAdress"];
                            r["PostalCode"] = row["SPostNr"].ToString();
                            r["City"] = row["SOrt"].ToString();
                        }
                        else
                        {
                            r["Address1"] = row["Adress"];
                            r["PostalCode"] = row["PostNr"].ToString();
                            r["City"] = row["Ort"].ToString();
                        }
                        if ((splitted.Length == 0))
                        {
                            r["FirstName"] = "";
                            r["LastName"] = "";
                        }
                        else if (splitted.Length == 1)
                        {
                            r["FirstName"] = "";
                            r["LastName"] = splitted[0].Trim();
                        }
                        else
                        {
                            r["FirstName"] = splitted[1].Trim();
                            r["LastName"] = splitted[0].Trim();
                        }
                        r["PersonalNo"] = row["PersonNr"];
                        r["BirthDate"] = new DateTime(int.Parse(row["PersonNr"].ToString().Substring(0, 4)),
                                                int.Parse(row["PersonNr"].ToString().Substring(4, 2)), int.Parse(row["PersonNr"].ToString().Substring(6, 2)));
                        r["Company_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                        r["RegDate"] = System.DateTime.Now;
                        r["AnnouncementDate"] = new DateTime(int.Parse(row["UppdDatum"].ToString().Substring(0, 4)),
                                                int.Parse(row["UppdDatum"].ToString().Substring(4, 2)), int.Parse(row["UppdDatum"].ToString().Substring(6, 2)));
                        r["ProcessResult"] = 0;
                        // Only a non-empty last name is required here, so rows with just a surname
                        // are still added.
                        if (r["LastName"].ToString() != "")
                        dsAnn.Tables["Announcement"].Rows.Add(r);
                    }
                }
            }
            catch (Exception)
            {
                // Reports the failing person number and returns, so one bad row does not stop the
                // loop in the caller.
                MessageBox.Show("Fel vid bearbetning av patient med personnummer: " + row["PersonNr"].ToString().Trim());
            }
        }

        /// <summary>
        /// Returns Moved, Namechange or 0. All comparisons trim and upper-case both sides. The
        /// file's special address is compared when present, and otherwise its registered address.
        /// An address difference is returned before any name difference is checked.
        /// </summary>
        private int getReason(DataRow newrow, DataRow oldrow)
        {
            // A file row with a blank address, postal code and city is never reported, even if the
            // database differs.
            if (oldrow["Adress"].ToString().Trim() == "" && oldrow["PostNr"].ToString().Trim() == "" &&
                        oldrow["Ort"].ToString().Trim() == "")
                return 0;

            // name is built but never used in the comparisons below.
            string name = newrow["LastName"].ToString() + ", " + newrow["FirstName"].ToString();
            if (oldrow["SAdress"].ToString().ToUpper().Trim().Length > 0)
            {
                if (newrow["Address1"].ToString().ToUpper().Trim() != oldrow["SAdress"].ToString().ToUpper().Trim()
                        || newrow["PostalCode"].ToString().ToUpper().Trim() != oldrow["SPostNr"].ToString().ToUpper().Trim()
                        || newrow["City"].ToString().ToUpper().Trim() != oldrow["SOrt"].ToString().ToUpper().Trim())
                    return (byte)AnnouncementReason.Moved;

                // The name is unchanged only when Namn starts with the last name followed directly
                // by a comma and contains the first name anywhere. For example, Namn "AB, CD"
                // matches LastName "AB" and FirstName "CD", while "AB CD" fails because the comma
                // is missing.
                if (!oldrow["Namn"].ToString().ToUpper().Trim().StartsWith(newrow["LastName"].ToString().ToUpper().Trim() + ",")
                        || !oldrow["Namn"].ToString().ToUpper().Trim().Contains(newrow["FirstName"].ToString().ToUpper().Trim()))
                    return (byte)AnnouncementReason.Namechange;
            }
            else
            {
                // With no special address, the registered address, postal code and city from the
                // file are compared field by field with the database.
                if (newrow["Address1"].ToString().ToUpper().Trim() != oldrow["Adress"].ToString().ToUpper().Trim()
                        || newrow["PostalCode"].ToString().ToUpper().Trim() != oldrow["PostNr"].ToString().ToUpper().Trim()
                        || newrow["City"].ToString().ToUpper().Trim() != oldrow["Ort"].ToString().ToUpper().Trim())
                    return (byte)AnnouncementReason.Moved;

                if (!oldrow["Namn"].ToString().ToUpper().Trim().StartsWith(newrow["LastName"].ToString().ToUpper().Trim() + ",")
                        || !oldrow["Namn"].ToString().ToUpper().Trim().Contains(newrow["FirstName"].ToString().ToUpper().Trim()))
                    return (byte)AnnouncementReason.Namechange;
            }
            return 0;
        }

        private int getAuto(string postnr, int reason)
        {
            return getAuto(postnr, reason, 2); // 2 = Manual
        }

        /// <summary>
        /// Finds the setting for a postal code and returns Automatic when the setting's UpdateTypes
        /// bits include reason, otherwise Manual. resIfNotFound is returned when no area or no
        /// matching setting exists.
        /// </summary>
        private int getAuto(string postnr, int reason, int resIfNotFound)
        {
            object announcementSettingsID = null;
            // The loop does not break, so if several area rows match the postal code, the last one
            // wins.
            foreach (DataRow r in this.settings.Tables["AnnouncementArea"].Rows)
            {
                if (postnr.ToUpper().Trim() == r["Area"].ToString().ToUpper().Trim())
                    announcementSettingsID = int.Parse(r["AnnouncementSetting_ID"].ToString());
            }
            // The ID is boxed as an int and compared as a string with AnnouncementSettingID, so
            // both sides must render to the same digits.
            if (announcementSettingsID != null)
                foreach (DataRow r in this.settings.Tables["AnnouncementSetting"].Rows)
                {
                    if (announcementSettingsID.ToString() == r["AnnouncementSettingID"].ToString())
                    {
                        // reason is treated as a bit flag. For example, reason 4 with UpdateTypes
                        // 6 gives 4 & 6 = 4, which is Automatic, while reason 8 with UpdateTypes 6
                        // gives 0, which is Manual.
                        if (((uint)reason & uint.Parse(r["UpdateTypes"].ToString())) > 0)
                            return (int)AnnouncementProcessType.Automatic;
                        else
                            return (int)AnnouncementProcessType.Manual;
                    }
                }
            // The fallback differs by caller. CheckRow and ProcessChild fall back to 2, and
            // ProcessDeceased falls back to Automatic.
            return resIfNotFound;
        }

        /// <summary>
        /// Builds one deceased announcement per file row whose patient exists and is not yet
        /// registered as deceased. Unlike the patient routines, it does not filter rows by the
        /// last-import date.
        /// </summary>
        private void ProcessDeceased()
        {
            this.dsAnn = new dsAnnouncement();
            this.progressBar1.Value = 0;
            this.progressBar1.Maximum = dsRead.Tables["Deceased"].Rows.Count;

            foreach (DataRow row in dsRead.Tables["Deceased"].Rows)
            {
                DataSet dsPatient = OpusGlobal.Instance().MainWebService.GetPatientByPersonalNr(row["PersonNr"].ToString());
                if (dsPatient.Tables["Patient"].Rows.Count > 0)
                {
                    // An empty RegDeceased means the database has not recorded the death yet.
                    // Patients already registered are skipped, so a reread file gives no
                    // duplicates.
                    if (dsPatient.Tables["Patient"].Rows[0]["RegDeceased"].ToString() == "")
                    {
                        DataRow r = dsAnn.Tables["Announcement"].NewRow();
                        // Deceased rows default to Automatic when the patient's postal code
                        // matches no area setting.
                        r["ProcessType"] = this.getAuto(dsPatient.Tables["Patient"].Rows[0]["PostalCode"].ToString(),
                                (byte)AnnouncementReason.Deceased, (int)AnnouncementProcessType.Automatic);
                        r["Customer_ID"] = dsPatient.Tables["Patient"].Rows[0]["ActorID"];
                        r["Address1"] = dsPatient.Tables["Patient"].Rows[0]["Address1"].ToString();
                        r["Address2"] = dsPatient.Tables["Patient"].Rows[0]["Address2"].ToString();
                        r["PostalCode"] = dsPatient.Tables["Patient"].Rows[0]["PostalCode"].ToString();
                        r["City"] = dsPatient.Tables["Patient"].Rows[0]["City"].ToString();
                        r["FirstName"] = dsPatient.Tables["Patient"].Rows[0]["FirstName"];
                        r["LastName"] = dsPatient.Tables["Patient"].Rows[0]["LastName"];
                        r["PersonalNo"] = row["PersonNr"];
                        r["BirthDate"] = new DateTime(int.Parse(row["PersonNr"].ToString().Substring(0, 4)),
                                                int.Parse(row["PersonNr"].ToString().Substring(4, 2)), int.Parse(row["PersonNr"].ToString().Substring(6, 2)));
                        r["Reason1"] = (byte)AnnouncementReason.Deceased;
                        r["Company_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                        r["RegDate"] = System.DateTime.Now;
                        // The announcement date comes from Bearbdat, read as a year, month and day
                        // in its first eight characters. A malformed value throws to
                        // cmdProcess_Click.
                        r["AnnouncementDate"] = new DateTime(int.Parse(row["Bearbdat"].ToString().Substring(0, 4)),
                                                int.Parse(row["Bearbdat"].ToString().Substring(4, 2)), int.Parse(row["Bearbdat"].ToString().Substring(6, 2)));
                        r["ProcessResult"] = 0;
                        // Rows whose database last name is empty are dropped.
                        if (r["LastName"].ToString() != "")
                        dsAnn.Tables["Announcement"].Rows.Add(r);
                    }
                }
                this.progressBar1.Value = Math.Min(this.progressBar1.Value + 1, this.progressBar1.Maximum);
            }
        }

        /// <summary>
        /// Sends dsAnn to the service and then reloads the announcement list, so countImported
        /// counts the rows sent and countInput counts the rows the service returns. It then runs
        /// the automatic update with progress on the bar, writes an audit record and warns about
        /// the employees returned by GetPatientWith0.
        /// </summary>
        private void cmdImport_Click(object sender, EventArgs e)
        {
            Cursor c = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            // The current time is saved as the last import only for the patient layouts. A
            // deceased import leaves that setting unchanged.
            if (type == KIRType.adult || type == KIRType.child)
                OpusGlobal.Instance().Setting.SaveSetting(
                    (int)OpusSettings.Setting.SE_LASTKIRIMPORT_BRILATO,
                    (byte)SettingHandle.GlobalSetting, System.DateTime.Now.Ticks);

            // Counted before the call, because dsAnn is replaced two lines later.
            int countImported = dsAnn.Tables[0].Rows.Count;
            int userid = OpusGlobal.Instance().ActiveUser.UserID;
            OpusGlobal.Instance().MainWebService.InsertAnnouncement(dsAnn, userid);
            // From here on dsAnn holds the service's announcement set, not the rows built by
            // processing.
            dsAnn = OpusGlobal.Instance().MainWebService.GetAnnouncement(true, 0);
            int countInput = dsAnn.Tables[0].Rows.Count;

            // The progress bar is passed to the service call, which reports progress on it
            // directly.
            OpusGlobal.Instance().MainWebService.UpdateAutoAnnouncements(dsAnn,
                            this.progressBar1, AnnouncementRequest.Brilato);
            this.cmdImport.Enabled = false;
            Cursor.Current = c;
            MessageBox.Show(string.Format(OPUS.UI.Main.Properties.Resources.frmAnnouncement_ImportDone, countImported.ToString(), countInput.ToString()));

            // Fetched after the import so the warning reflects the state after the automatic
            // update.
            DataSet dsWith0 = OpusGlobal.Instance().MainWebService.GetPatientWith0();
            OpusGlobal.Instance().AuditAddRecord(null,
                        new OpusAuditEventArgs(AuditEvent.AnnouncementImportManual,
                        AuditSeverity.Notice, AuditType.Change,
                        "Inserted " + countImported.ToString() + " announcements / AnnouncementRequest.Brilato",
                        AuditTable.None, 0, 0, false));
            // The warning is shown only when the "Employee" table has rows. The "Patient" row
            // count goes into the message.
            if (dsWith0.Tables["Employee"].Rows.Count > 0)
            {
                string names = "";
                foreach (DataRow r in dsWith0.Tables["Employee"].Rows)
                {
                    if (names.Length > 0)
                        names += ", ";
                    // Employee numbers are zero-padded to four digits and joined with commas. For
                    // example, 7 and 123 become "0007, 0123". The cast requires EmployeeNo to be a
                    // non-null int.
                    names += ((int)r["EmployeeNo"]).ToString("0000");
                }
                UserMessage.ShowWarning(string.Format(OPUS.Global.Properties.Resources.InfoText_CustomerWith0,
                    names, dsWith0.Tables["Patient"].Rows.Count));
            }

        }

        /// <summary>
        /// Replaces numeric codes in the Reason1 and ProcessType columns with Swedish display
        /// labels, matching columns by header text. Values without a case are shown as their
        /// digits.
        /// </summary>
        private void dgvMain_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            DataGridView myGrid = sender as DataGridView;
            // Matching is by header text, so renaming the header turns off the label mapping for
            // that column.
            if (myGrid.Columns[e.ColumnIndex].HeaderText == "Reason1")
            {
                myGrid.Columns[e.ColumnIndex].ValueType = Type.GetType("String");

                // The cell value must parse as an int. A null or non-numeric value would throw
                // inside the formatting event.
                int val = int.Parse(e.Value.ToString());
                switch (val)
                {
                    case 0: e.Value = "Okänd"; break;
                    case 1: e.Value = "Personnummer"; break;
                    case 2: e.Value = "Namn"; break;
                    case 4: e.Value = "Adress"; break;
                    case 8: e.Value = "Avliden"; break;
                    case 16: e.Value = "Infyttad"; break;
                    case 32: e.Value = "Utflyttad"; break;
                    case 64: e.Value = "Administrativ"; break;
                    case 128: e.Value = "Via sök"; break;
                    case 256: e.Value = "Anhörig"; break;
                }
                // Set even when no case matched, so the grid shows the raw value as text and does
                // no further formatting.
                e.FormattingApplied = true;
            }
            else if (myGrid.Columns[e.ColumnIndex].HeaderText == "ProcessType")
            {
                // Process type values 0 to 2 get labels, with 1 as Auto and 2 as Manual,
                // consistent with the fallback used by getAuto.
                myGrid.Columns[e.ColumnIndex].ValueType = Type.GetType("String");
                int val = int.Parse(e.Value.ToString());
                switch (val)
                {
                    case 0: e.Value = "Okänd"; break;
                    case 1: e.Value = "Auto"; break;
                    case 2: e.Value = "Manuell"; break;
                }
                e.FormattingApplied = true;
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// F1 opens the help topic given by the string identifier.
        /// </summary>
        private void frmKIR_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                BusinessLogic.Controllers.HelpActivator.ShowHelp(this, "127");
            }

        }
    }
}
