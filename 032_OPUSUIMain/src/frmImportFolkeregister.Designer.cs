using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Main.Properties;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.UI.Main
{
    public class frmImportFolkeregister : OPUS.UI.General.frmBase

    {

        #region Initialize

        OPUS.UI.General.OpusDataGridView dgvMain;
        OPUS.UI.General.OpusButton cmdReadFile;
        System.Windows.Forms.OpenFileDialog openFileDialog1;

        #region Properties

        DataSet dsFile = null;
        dsAnnouncement dsAnn = null;
        DataSet settings = null;
        DataSet dsPatients = null;

        #endregion
        OPUS.UI.General.OpusGroupBox grpAgeGroup;
        OPUS.UI.General.OpusTextBox txtAgeGroupTo;
        OPUS.UI.General.OpusTextBox txtAgeGroupFrom;
        OPUS.UI.General.OpusRadioButton optAllAgeGroups;
        OPUS.UI.General.OpusRadioButton optAgeGroupsBetween;
        OPUS.UI.General.OpusLabel lblTo;
        ProgressBar progressBar1;
        OPUS.UI.General.OpusGroupBox grpGuardian;
        OPUS.UI.General.OpusRadioButton radioButton10;
        OPUS.UI.General.OpusRadioButton optNoGuardian;
        OPUS.UI.General.OpusRadioButton optGuardianWithoutReg;
        OPUS.UI.General.OpusRadioButton optGuardian;
        RichTextBox richTextBox1;
        DateTime fetchedDate;
        bool _importFromFolkeregister;
        System.ComponentModel.IContainer components;
        OPUS.UI.General.OpusButton cmdClose;
        OPUS.UI.General.OpusButton cmdFilter;
        OPUS.UI.General.OpusButton cmdImport;
        OPUS.UI.General.OpusLabel lblCounter;
        OPUS.UI.General.OpusLabel lblCounterPatients;

        /// <summary>
        /// Instantiates a new instance of this Form
        /// </summary>
        public frmImportFolkeregister()
        {
            InitializeComponent();
            settings = OpusGlobal.Instance().MainWebService.GetAnnouncementSettings(0);
            cmdFilter.Enabled = false;
            cmdImport.Enabled = false;
            Translate();
            richTextBox1.Visible = false;
        }

        #endregion

        #region Events

        private void cmdReadFile_Click(object sender, EventArgs e)
        {
            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                cmdImport.Enabled = false;
                dsFile = null;
                dsFile = new DataSet();

                try
                {
                    if (openFileDialog1.FileName.ToUpper().EndsWith(".MDB"))
                    {
                        var answer = ShowOldFileInfoMessage();
                        if (answer)
                        {   
                            _importFromFolkeregister = false;
                            this.ReadMdbFile();
                        }
                        else
                        {
                            return;
                        }
                    }
                    else
                    {
                        StreamReader sr = new StreamReader(openFileDialog1.FileName, Encoding.Default);

                    if (System.IO.File.ReadLines(openFileDialog1.FileName, Encoding.Default).First().Length > 312)
                    {
                        _importFromFolkeregister = true;
                    }
                    else
                    {
                        _importFromFolkeregister = false;
                    }

                    ReadTextFile();
                    }
                }
                catch (Exception)
                {
                    MessageBox.Show("Error in fileformat");
                    return;
                }

                dgvMain.DataSource = dsFile.Tables["Import"];
                if (dgvMain.Columns.Contains("Kode"))
                {
                    dgvMain.Columns["Kode"].Visible = false;
                }

                DataView v = new DataView(dsFile.Tables["Import"]);
                DataTable differentPatients = v.ToTable(true, new string[] { "FDato", "PersNr" });

                lblCounterPatients.Text = string.Format(Resources.frmAnnouncement_Amount_RowsWithPatients, differentPatients.Rows.Count);
                lblCounter.Text = string.Format(Resources.frmAnnouncement_Amount_Rows, dsFile.Tables["Import"].Rows.Count);
                cmdFilter.Enabled = true;
            }
        }

        private bool ShowOldFileInfoMessage()
        {
            bool returnValue = false;

            if (UserMessage.ShowQuestion(Resources.frmAnnouncement_Info_Message_OldFile) == DialogResult.Yes)
            {
                returnValue = true;
            }
            else
            {
                return false;
            }

            return returnValue;
        }

        private void ReadTextFile()
        {
            dsFile = new DataSet();
            dsFile.Tables.Add("Import");
            dsFile.Tables["Import"].Columns.Add("KommNr");
            dsFile.Tables["Import"].Columns.Add("SkoleKrets");
            dsFile.Tables["Import"].Columns.Add("FDato");
            dsFile.Tables["Import"].Columns.Add("PersNr");
            dsFile.Tables["Import"].Columns.Add("ENavn");
            dsFile.Tables["Import"].Columns.Add("FNavn");
            dsFile.Tables["Import"].Columns.Add("Adr1");
            dsFile.Tables["Import"].Columns.Add("Postnr");
            dsFile.Tables["Import"].Columns.Add("Poststed");
            if (_importFromFolkeregister)
            {
                dsFile.Tables["Import"].Columns.Add("ForesattFdato");
                dsFile.Tables["Import"].Columns.Add("Foresatt");
                dsFile.Tables["Import"].Columns.Add("Foresatt2Fdato");
                dsFile.Tables["Import"].Columns.Add("Foresatt2");
            }
            else
            {
                dsFile.Tables["Import"].Columns.Add("Foresatt");
            }
            dsFile.Tables["Import"].Columns.Add("Kode");
            dsFile.Tables["Import"].Columns.Add("Kode/Tekst");
            dsFile.Tables["Import"].Columns.Add("Dato");

            if (System.IO.File.Exists(openFileDialog1.FileName))
            {
                string strLine;
                StreamReader file = null;

                try
                {
                    file = new StreamReader(openFileDialog1.FileName, Encoding.Default);

                    while ((strLine = file.ReadLine()) != null)
                    {
                        try
                        {
                            if (strLine != "")
                            {
                                DataRow dataRow = dsFile.Tables["Import"].NewRow();
                                dataRow["KommNr"] = strLine.Substring(0, 4);
                                dataRow["SkoleKrets"] = strLine.Substring(4, 4);
                                dataRow["FDato"] = strLine.Substring(8, 6);
                                dataRow["PersNr"] = strLine.Substring(14, 5);
                                dataRow["ENavn"] = strLine.Substring(19, 50).TrimEnd();
                                string f1 = strLine.Substring(69, 50).TrimEnd();
                                string f2 = strLine.Substring(119, 50).TrimEnd();
                                if (f1.Length + f2.Length < 50)
                                {
                                    dataRow["FNavn"] = (f1 + " " + f2).Trim();
                                }
                                else if (f2.Length > 0)
                                {
                                    dataRow["FNavn"] = (f1 + " " + f2.Substring(0, 1)).Trim();
                                }
                                else
                                {
                                    dataRow["FNavn"] = f1.Trim();
                                }

                                string addr = strLine.Substring(169, 25).TrimEnd();
                                string t1 = strLine.Substring(194, 4).TrimEnd();
                                string t2 = strLine.Substring(198, 1).TrimEnd();
                                int nr;
                                if (int.TryParse(t1, out nr))
                                {
                                    if (nr != 0)
                                    {
                                        dataRow["Adr1"] = (addr + " " + nr.ToString() + t2).Trim();
                                    }
                                    else
                                    {
                                        dataRow["Adr1"] = (addr + " " + t2).Trim();
                                    }
                                }
                                else
                                {
                                    dataRow["Adr1"] = (addr + " " + t1 + t2).Trim();
                                }
                                dataRow["Postnr"] = strLine.Substring(199, 4);
                                dataRow["Poststed"] = strLine.Substring(203, 30).TrimEnd();

                                if (_importFromFolkeregister)
                                {
                                    dataRow["ForesattFdato"] = strLine.Substring(233, 11);
                                    dataRow["Foresatt"] = strLine.Substring(244, 50).TrimEnd();
                                    dataRow["Foresatt2Fdato"] = strLine.Substring(294, 11);
                                    dataRow["Foresatt2"] = strLine.Substring(305, 50).TrimEnd();
                                    dataRow["Kode"] = strLine.Substring(355, 1);
                                    switch (strLine.Substring(355, 1))
                                    {
                                        case "1":
                                            dataRow["Kode"] = "05"; //Opretholde
                                            break;
                                        case "2":
                                        case "3":
                                        case "4":
                                            dataRow["Kode"] = "01"; //Utmelding
                                            break;
                                        case "5":
                                            dataRow["Kode"] = "02"; //Dødsfall
                                            break;
                                        case "6":
                                            dataRow["Kode"] = "03"; //Utgått fnr korrigert til nytt
                                            dataRow["FDato"] = strLine.Substring(364, 6);
                                            dataRow["PersNr"] = strLine.Substring(370, 5);
                                            break;
                                        case "7":
                                            dataRow["Kode"] = "04"; //Fødselsregistrert
                                            break;
                                        default:
                                            dataRow["Kode"] = "";
                                            break;
                                    }
                                    dataRow["Kode/Tekst"] = strLine.Substring(355, 1);
                                    switch (strLine.Substring(355, 1))
                                    {
                                        case "1":
                                            dataRow["Kode/Tekst"] = "1.Bosatt";
                                            break;
                                        case "2":
                                            dataRow["Kode/Tekst"] = "2.Utflyttet";
                                            break;
                                        case "3":
                                            dataRow["Kode/Tekst"] = "3.Utvandret";
                                            break;
                                        case "4":
                                            dataRow["Kode/Tekst"] = "4.Forsvunnet";
                                            break;
                                        case "5":
                                            dataRow["Kode/Tekst"] = "5.Død";
                                            break;
                                        case "6":
                                            dataRow["Kode/Tekst"] = "6.Utgått fnr korr.t.nytt";
                                            break;
                                        case "7":
                                            dataRow["Kode/Tekst"] = "7.Fødelsregistret";
                                            break;
                                        case "8":
                                            dataRow["Kode/Tekst"] = "8.Annullert tilgang";
                                            break;
                                        case "9":
                                            dataRow["Kode/Tekst"] = "9. Uregistrert person";
                                            break;
                                        default:
                                            dataRow["Kode/Tekst"] = "";
                                            break;
                                    }
                                    dataRow["Dato"] = strLine.Substring(381, 2) + strLine.Substring(379, 2) + strLine.Substring(377, 2);
                                }
                                else
                                {
                                    dataRow["Foresatt"] = strLine.Substring(233, 50).TrimEnd();
                                    dataRow["Kode"] = strLine.Substring(283, 1);
                                    switch (strLine.Substring(283, 1))
                                    {
                                        case "1":
                                            dataRow["Kode"] = "05"; //Opretholde
                                            break;
                                        case "2":
                                        case "3":
                                        case "4":
                                            dataRow["Kode"] = "01"; //Utmelding
                                            break;
                                        case "5":
                                            dataRow["Kode"] = "02"; //Dødsfall
                                            break;
                                        case "6":
                                            dataRow["Kode"] = "03"; //Utgått fnr korrigert til nytt
                                            dataRow["FDato"] = strLine.Substring(292, 6);
                                            dataRow["PersNr"] = strLine.Substring(298, 5);
                                            break;
                                        case "7":
                                            dataRow["Kode"] = "04"; //Fødselsregistrert
                                            break;
                                        default:
                                            dataRow["Kode"] = "";
                                            break;
                                    }
                                    dataRow["Kode/Tekst"] = strLine.Substring(283, 1);
                                    switch (strLine.Substring(283, 1))
                                    {
                                        case "1":
                                            dataRow["Kode/Tekst"] = "1.Bosatt";
                                            break;
                                        case "2":
                                            dataRow["Kode/Tekst"] = "2.Utflyttet";
                                            break;
                                        case "3":
                                            dataRow["Kode/Tekst"] = "3.Utvandret";
                                            break;
                                        case "4":
                                            dataRow["Kode/Tekst"] = "4.Forsvunnet";
                                            break;
                                        case "5":
                                            dataRow["Kode/Tekst"] = "5.Død";
                                            break;
                                        case "6":
                                            dataRow["Kode/Tekst"] = "6.Utgått fnr korr.t.nytt";
                                            break;
                                        case "7":
                                            dataRow["Kode/Tekst"] = "7.Fødelsregistret";
                                            break;
                                        case "8":
                                            dataRow["Kode/Tekst"] = "8.Annullert tilgang";
                                            break;
                                        case "9":
                                            dataRow["Kode/Tekst"] = "9. Uregistrert person";
                                            break;
                                        default:
                                            dataRow["Kode/Tekst"] = "";
                                            break;
                                    }
                                    dataRow["Dato"] = strLine.Substring(309, 2) + strLine.Substring(307, 2) + strLine.Substring(305, 2);
                                }

                                dsFile.Tables["Import"].Rows.Add(dataRow);
                            }
                        }
                        catch (Exception)
                        {
                            UserMessage.ShowInformation("Error when reading this row:" + Environment.NewLine + strLine);
                        }
                    }
                }
                finally
                {
                    if (file != null)
                    {
                        file.Close();
                    }
                }
            }
        }

        /// <summary>
        /// Read file from an Access database
        /// </summary>
        private void ReadMdbFile()
        {
            try
            {
                OleDbConnection connection = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + openFileDialog1.FileName);
                connection.Open();
                OleDbDataAdapter adapter = new OleDbDataAdapter("SELECT * FROM FRIMPORT ", connection);
                adapter.TableMappings.Add("Table", "Import");
                adapter.Fill(dsFile);
                connection.Close();
                connection = null;
            }
            catch (Exception)
            {
                OleDbConnection connection = new OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + openFileDialog1.FileName);
                connection.Open();
                OleDbDataAdapter adapter = new OleDbDataAdapter("SELECT * FROM FRIMPORT ", connection);
                adapter.TableMappings.Add("Table", "Import");
                adapter.Fill(dsFile);
                connection.Close();
                connection = null;
            }
        }

        private void cmdFilter_Click(object sender, EventArgs e)
        {
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            DateTime minDate = DateTime.MaxValue;
            DateTime maxDate = DateTime.MinValue;
            dsAnnouncement dsFilter = new dsAnnouncement();
            OpusGlobal opusGlobal = OpusGlobal.Instance();

            foreach (DataRow dataRow in dsFile.Tables["Import"].Rows)
            {
                dsAnnouncement.AnnouncementRow dsRow = dsFilter.Announcement.NewAnnouncementRow();
                dsRow.Company_id = opusGlobal.ActiveBusiness.ActorID;
                dsRow.RegDate = DateTime.Now;
                dsRow.AnnouncementDate = DateTime.Now;
                try
                {
                    dsRow.AnnouncementDate = new DateTime(int.Parse(dataRow["Dato"].ToString().Substring(4, 2)) + 2000,
                                                          int.Parse(dataRow["Dato"].ToString().Substring(2, 2)),
                                                          int.Parse(dataRow["Dato"].ToString().Substring(0, 2)));
                    if (dsRow.AnnouncementDate > DateTime.Now)
                        dsRow.AnnouncementDate = dsRow.AnnouncementDate.AddYears(-100);
                }
                catch (Exception) { }
                dsRow.FirstName = dataRow["FNavn"].ToString();
                dsRow.LastName = dataRow["ENavn"].ToString();
                dsRow.Address1 = dataRow["Adr1"].ToString();
                dsRow.PostalCode = dataRow["Postnr"].ToString();
                dsRow.City = dataRow["Poststed"].ToString();
                dsRow.PersonalNo = dataRow["Persnr"].ToString();

                int year = int.Parse(dataRow["FDato"].ToString().Substring(4, 2)) + 1900;
                int month = int.Parse(dataRow["FDato"].ToString().Substring(2, 2));
                int day = int.Parse(dataRow["FDato"].ToString().Substring(0, 2));
                int personalNumber;
                if (year + 100 <= DateTime.Now.Year && int.TryParse(dsRow.PersonalNo, out personalNumber) && personalNumber >= 50000)
                {
                    year += 100;
                }
                if (day > 40)
                {
                    day -= 40;
                    dsRow.Reason2 = 1;
                }
                try
                {
                    dsRow.BirthDate = new DateTime(year, month, day);
                }
                catch (Exception) { continue; }

                if (settings.Tables["AnnouncementArea"].Rows[0]["AreaType"].ToString() != "2")
                {
                    dsRow.SearchCriteria1 = dataRow["Kommnr"].ToString() + dataRow["SkoleKrets"].ToString();
                }
                else
                {
                    dsRow.SearchCriteria1 = "";
                }
                dsRow.SearchCriteria2 = dataRow["Kommnr"].ToString();
                dsRow.SearchCriteria3 = dataRow["SkoleKrets"].ToString();

                //Get guardian
                if (_importFromFolkeregister)
                {
                    dsRow.GuardianName = dataRow["Foresatt"].ToString();
                    if (!dataRow["Foresatt"].ToString().Equals(string.Empty))
                    {
                        dsRow.GuardianPersonalNo = dataRow["ForesattFdato"].ToString().Substring(0, 6) + "-" + dataRow["ForesattFdato"].ToString().Substring(6, 5);
                    }
                    else
                    {
                        dsRow.GuardianPersonalNo = "";
                    }
                    if (!dataRow["Foresatt2"].ToString().Equals(string.Empty))
                    {
                        dsRow.Guardian2Name = dataRow["Foresatt2"].ToString();
                    }
                    else
                    {
                        dsRow.Guardian2Name = "";
                    }
                    if (!dataRow["Foresatt2"].ToString().Equals(string.Empty))
                    {
                        dsRow.Guardian2PersonalNo = dataRow["Foresatt2Fdato"].ToString().Substring(0, 6) + "-" + dataRow["Foresatt2Fdato"].ToString().Substring(6, 5);
                    }
                    else
                    {
                        dsRow.Guardian2PersonalNo = "";
                    }
                }
                else
                {
                    if (!dataRow["Foresatt"].ToString().Equals(string.Empty))
                    {
                        dsRow.GuardianName = dataRow["Foresatt"].ToString();
                    }
                    else
                    {
                        dsRow.GuardianName = "";
                    }
                }
                

                dsRow.Reason1 = (int)AnnouncementReason.Address;
                try
                {
                    int koderTekst;
                    if (dataRow["Kode"] == DBNull.Value)
                    {
                        koderTekst = 0;
                    }
                    else if (dataRow["Kode"].ToString() == "")
                    {
                        koderTekst = 0;
                    }
                    else
                    {
                        koderTekst = Convert.ToInt32(dataRow["Kode"]);
                    }

                    if (koderTekst == 2) //Dødsfall
                    {
                        dsRow.Reason1 = (int)AnnouncementReason.Deceased;
                    }
                    else if (koderTekst == 3) //Utgått fnr korrigert til nytt
                    {
                        dsRow.Reason1 = (int)AnnouncementReason.PersonalNo;
                    }
                    else if (koderTekst == 1) //Utmelding
                    {
                        dsRow.Reason1 = (int)AnnouncementReason.MovedOut;
                    }
                    
                }
                catch (Exception)
                {
                    //Do nothing ... 
                }

                dsRow.ProcessType = (byte)AnnouncementProcessType.ProcessTypeNotSet;
                dsRow.Customer_ID = 0;

                //Filter rows on age
                if (optAllAgeGroups.Checked)
                {
                    if (dsRow.BirthDate.Ticks < minDate.Ticks)
                        minDate = dsRow.BirthDate;
                    if (dsRow.BirthDate.Ticks > maxDate.Ticks)
                        maxDate = dsRow.BirthDate;
                    dsFilter.Announcement.AddAnnouncementRow(dsRow);
                }
                else
                {
                    int fromAge = int.Parse(txtAgeGroupFrom.Text);
                    int toAge = int.Parse(txtAgeGroupTo.Text);

                    if ((year >= DateTime.Now.Year - toAge) && (year <= DateTime.Now.Year - fromAge))
                    {
                        if (dsRow.BirthDate.Ticks < minDate.Ticks)
                            minDate = dsRow.BirthDate;
                        if (dsRow.BirthDate.Ticks > maxDate.Ticks)
                            maxDate = dsRow.BirthDate;
                        dsFilter.Announcement.AddAnnouncementRow(dsRow);
                    }
                }

            }

            //Find patients
            
            if (dsFilter.Announcement.Rows.Count == 0)
            {
                UserMessage.ShowInformation("Det finnes ingen pasienter i denne aldersgruppen i filen.");
                return;
            }


            dsAnn = new dsAnnouncement();

            progressBar1.Maximum = dsFilter.Announcement.Rows.Count * 2;
            progressBar1.Value = 0;

            var sortedRows = dsFilter.Announcement.AsEnumerable().OrderBy(row => row.BirthDate);

            foreach (dsAnnouncement.AnnouncementRow row in sortedRows)
            {
                Check1(row);
            }
            foreach (dsAnnouncement.AnnouncementRow row in sortedRows)
            {
                Check2(row);
            }

            dgvMain.DataSource = dsAnn.Tables["Announcement"];

            if (dsAnn.Tables["Announcement"].Columns.Contains("AnnouncementID"))
            {
                dgvMain.Columns["AnnouncementID"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Company_ID"))
            {
                dgvMain.Columns["Company_ID"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("ProcessEmployee_ID"))
            {
                dgvMain.Columns["ProcessEmployee_ID"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("ProcessUser_ID"))
            {
                dgvMain.Columns["ProcessUser_ID"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("ProcessDate"))
            {
                dgvMain.Columns["ProcessDate"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("ProcessResult"))
            {
                dgvMain.Columns["ProcessResult"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("RegDate"))
            {
                dgvMain.Columns["RegDate"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Reason2"))
            {
                dgvMain.Columns["Reason2"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Address2"))
            {
                dgvMain.Columns["Address2"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("SearchCriteria1"))
            {
                dgvMain.Columns["SearchCriteria1"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("SearchCriteria2"))
            {
                dgvMain.Columns["SearchCriteria2"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("SearchCriteria3"))
            {
                dgvMain.Columns["SearchCriteria3"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Note"))
            {
                dgvMain.Columns["Note"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("BirthDate"))
            {
                dgvMain.Columns["BirthDate"].Visible = false;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("AnnouncementDate"))
            {
                dgvMain.Columns["AnnouncementDate"].HeaderText = "Utstedelsesdato";
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Reason1"))
            {
                dgvMain.Columns["Reason1"].HeaderText = "Endring";
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("ProcessType"))
            {
                dgvMain.Columns["ProcessType"].HeaderText = "Behandling";
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Customer_ID"))
            {
                dgvMain.Columns["Customer_ID"].HeaderText = Resources.frmAnnouncement_CustomerNo;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("PersonalNo"))
            {
                dgvMain.Columns["PersonalNo"].HeaderText = Resources.frmAnnouncement_PersonalNo;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("LastName"))
            {
                dgvMain.Columns["LastName"].HeaderText = Resources.frmAnnouncement_Lastname;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("FirstName"))
            {
                dgvMain.Columns["FirstName"].HeaderText = Resources.frmAnnouncement_FirstName;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Address1"))
            {
                dgvMain.Columns["Address1"].HeaderText = Resources.frmAnnouncement_Address;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("City"))
            {
                dgvMain.Columns["City"].HeaderText = "Poststed";
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("PostalCode"))
            {
                dgvMain.Columns["PostalCode"].HeaderText = "Postnr.";
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("GuardianName"))
            {
                dgvMain.Columns["GuardianName"].HeaderText = Resources.frmAnnouncement_Guardian ;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("GuardianPersonalNo"))
            {
                dgvMain.Columns["GuardianPersonalNo"].HeaderText = Resources.frmAnnouncement_Guardian_PersonalNo;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("GuardianAddress"))
            {
                dgvMain.Columns["GuardianAddress"].HeaderText = Resources.frmAnnouncement_Guardian_Address;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("GuardianCity"))
            {
                dgvMain.Columns["GuardianCity"].HeaderText = Resources.frmAnnouncement_Guardian_City;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("GuardianPostalCode"))
            {
                dgvMain.Columns["GuardianPostalCode"].HeaderText = Resources.frmAnnouncement_Guardian_PostalCode;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("GuardianAddress2"))
            {
                dgvMain.Columns["GuardianAddress2"].HeaderText = Resources.frmAnnouncement_Guardian_Address2;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Guardian2PersonalNo"))
            {
                dgvMain.Columns["Guardian2PersonalNo"].HeaderText = Resources.frmAnnouncement_Guardian2_PersonalNo;
            }
            if (dsAnn.Tables["Announcement"].Columns.Contains("Guardian2Name"))
            {
                dgvMain.Columns["Guardian2Name"].HeaderText = Resources.frmAnnouncement_Guardian2_Name;
            }

            DataView view = new DataView(dsAnn.Tables["Announcement"]);
            DataTable differentPatients = view.ToTable(true, new string[] { "PersonalNo" });

            lblCounter.Text = string.Format(Resources.frmAnnouncement_Amount_Rows, dsAnn.Tables["Announcement"].Rows.Count);

            lblCounterPatients.Text = string.Format(Resources.frmAnnouncement_Amount_RowsWithPatients, differentPatients.Rows.Count);
            
            if (dsAnn.Tables["Announcement"].Rows.Count > 0)
                cmdImport.Enabled = true;
            Cursor.Current = current;
            MessageBox.Show(Resources.frmImportFolkeregister_Information_FilteringReady, "", MessageBoxButtons.OK,
                MessageBoxIcon.Information);
        }

        /// <summary>
        /// Check
        /// </summary>
        /// <param name="row"></param>
        void Check1(dsAnnouncement.AnnouncementRow row)
        {
            AnnouncementReason autoReason;
            if (row.PostalCode == "0000" || row.PostalCode == "")
                autoReason = AnnouncementReason.Unknown;
            else
                autoReason = AnnouncementReason.MovedIn;
            FindPatient(row, autoReason);
            progressBar1.Value = Math.Min(progressBar1.Value + 1, progressBar1.Maximum);
        }

        void Check2(dsAnnouncement.AnnouncementRow row)
        {
            if (row.Customer_ID == 0)
            {
                AnnouncementReason autoReason;
                if (row.PostalCode == "0000" || row.PostalCode == "")
                    autoReason = AnnouncementReason.Unknown;
                else
                    autoReason = AnnouncementReason.MovedIn;
                FindPatientQuestion(row, autoReason);
            }
            progressBar1.Value = Math.Min(progressBar1.Value + 1, progressBar1.Maximum);
        }

        void AddAnnouncement(dsAnnouncement.AnnouncementRow row, AnnouncementReason reason, bool auto = false)
        {
            if (reason != AnnouncementReason.Unknown)
            {
                dsAnnouncement.AnnouncementRow dsRow = dsAnn.Announcement.NewAnnouncementRow();
                dsRow.Company_id = row.Company_id;
                dsRow.RegDate = row.RegDate;
                dsRow.AnnouncementDate = row.AnnouncementDate;
                dsRow.FirstName = row.FirstName;
                dsRow.LastName = row.LastName;
                dsRow.Address1 = row.Address1;
                dsRow.PostalCode = row.PostalCode;
                dsRow.City = row.City;
                dsRow.BirthDate = row.BirthDate;
                dsRow.PersonalNo = row.BirthDate.ToString("ddMMyy") + "-" + row.PersonalNo;

                //D-number: add 4 to the first digit of the personal number
                if (!row.IsReason2Null())
                {
                    switch (dsRow.PersonalNo.Substring(0, 1))
                    {
                        case "0":
                            dsRow.PersonalNo = "4" + dsRow.PersonalNo.Substring(1);
                            break;
                        case "1":
                            dsRow.PersonalNo = "5" + dsRow.PersonalNo.Substring(1);
                            break;
                        case "2":
                            dsRow.PersonalNo = "6" + dsRow.PersonalNo.Substring(1);
                            break;
                        case "3":
                            dsRow.PersonalNo = "7" + dsRow.PersonalNo.Substring(1);
                            break;
                    }
                }
                dsRow.SearchCriteria1 = row.SearchCriteria1;
                dsRow.SearchCriteria2 = row.SearchCriteria2;
                dsRow.SearchCriteria3 = row.SearchCriteria3;
                dsRow.Reason1 = (short)reason;
                if (!row.IsReason2Null())
                    dsRow.Reason2 = row.Reason2;
                dsRow.Customer_ID = row.Customer_ID;
                dsRow.GuardianName = row.GuardianName;

                if (_importFromFolkeregister)
                {
                    dsRow.GuardianPersonalNo = row.GuardianPersonalNo;
                    dsRow.Guardian2Name = row.Guardian2Name;
                    dsRow.Guardian2PersonalNo = row.Guardian2PersonalNo;
                }

                if (auto)
                {
                    dsRow.ProcessType = (byte)AnnouncementProcessType.Auto;
                }
                else
                {
                    if (reason == AnnouncementReason.MovedIn)
                        dsRow.ProcessType = (byte)getAuto(row.SearchCriteria1, (int)reason, 0);
                    else
                        dsRow.ProcessType = (byte)getAuto(row.SearchCriteria1, (int)reason, (int)AnnouncementProcessType.Auto);
                    if (dsRow.ProcessType == (byte)AnnouncementProcessType.ProcessTypeNotSet)
                    {
                        if (reason == AnnouncementReason.MovedIn)
                            dsRow.ProcessType = (byte)getAuto(row.PostalCode, (int)reason, 0);
                        else
                            dsRow.ProcessType = (byte)getAuto(row.PostalCode, (int)reason, (int)AnnouncementProcessType.Auto);
                    }
                    dsRow.ProcessResult = (byte)AnnouncementProcessResult.ProcessResultNotSet;
                }

                if (dsRow.ProcessType != (byte)AnnouncementProcessType.ProcessTypeNotSet)
                    dsAnn.Announcement.AddAnnouncementRow(dsRow);
            }
        }

        void FindPatient(dsAnnouncement.AnnouncementRow row, AnnouncementReason reason)
        {
            if (dsPatients == null || fetchedDate.Date != row.BirthDate.Date)
            {
                GetPatientFromDate(row);
            }

            if (dsPatients.Tables[0].Rows.Count > 0)
            {
               
                //Compare personalno
                foreach (DataRow patRow in dsPatients.Tables[0].Rows)
                {
                    if (row.PersonalNo.ToString() == patRow["PersonalNo"].ToString())
                    {
                        CheckChanges(row, patRow);
                        return;
                    }
                }

                //Compare firstname, lastname and address if patient personalno has changed
                foreach (DataRow patRow in dsPatients.Tables[0].Rows)
                {
                    if (row.FirstName.ToUpper() == patRow["FirstName"].ToString().ToUpper() &&
                        row.LastName.ToUpper() == patRow["LastName"].ToString().ToUpper() &&
                        row.Address1.ToUpper() == patRow["Address1"].ToString().ToUpper() &&
                        row.PostalCode == patRow["PostalCode"].ToString())
                    {
                        row.Customer_ID = (int)patRow["ActorID"];
                        reason = AnnouncementReason.PersonalNo;
                        AddAnnouncement(row, reason);
                        CheckChanges(row, patRow);
                        return;
                    }
                }
            }
        }

        private void GetPatientFromDate(dsAnnouncement.AnnouncementRow row)
        {
            //When we use this method for finding patients and comparing, we do not take into account the postalcode when selecting the right patient. 
            StringBuilder sb = new StringBuilder();

            sb.Append("      SELECT Patient.ActorID, \n");
            sb.Append("             Patient.BirthDate, \n");
            sb.Append("             Patient.PersonalNo, \n");
            sb.Append("             Patient.FirstName, \n");
            sb.Append("             Patient.LastName, \n");
            sb.Append("             Patient.Address1, \n");
            sb.Append("             Patient.PostalCode, \n");
            sb.Append("             Patient.City, \n");
            sb.Append("             Patient.Active, \n");
            sb.Append("             Patient.RegMoved, \n");
            sb.Append("             G1.DisplayedName AS Foresatt1, \n");
            sb.Append("             G2.DisplayedName AS Foresatt2, \n");
            sb.Append("             G1.DisplayedPersonalNo AS Foresatt1Fdato, \n");
            sb.Append("             G2.DisplayedPersonalNo AS Foresatt2Fdato, \n");
            sb.Append("             Patient.School_ID, \n");
            sb.Append("             Patient.RegDeceased, \n");
            sb.Append("             Patient.RegQuitted \n");
            sb.Append("      FROM   (Patient \n");
            sb.Append("              LEFT JOIN (SELECT * \n");
            sb.Append("                         FROM   Guardian \n");
            sb.Append("                         WHERE  GuardianType = 1 \n");
            sb.Append("                                 OR GuardianType IS NULL) AS G1 \n");
            sb.Append("                ON Patient.ActorID = G1.Patient_ID) \n");
            sb.Append("             LEFT JOIN (SELECT * \n");
            sb.Append("                        FROM   Guardian \n");
            sb.Append("                        WHERE  GuardianType = 2 \n");
            sb.Append("                                OR GuardianType IS NULL) AS G2 \n");
            sb.Append("               ON Patient.ActorID = G2.Patient_ID \n");
            sb.Append("      WHERE  Patient.BirthDate = @Birthdate \n");


            List<SqlParameter> priParams = new List<SqlParameter>();
            priParams.Add(new SqlParameter("@Birthdate", row.BirthDate));

            dsPatients = DatabaseFactory.ExecuteDataSet(sb.ToString(), null, priParams, null, 30, CommandType.Text);
        }

        void FindPatientQuestion(dsAnnouncement.AnnouncementRow row, AnnouncementReason reason)
        {
            if (dsPatients == null || fetchedDate.Date != row.BirthDate.Date)
            {
                GetPatientFromDate(row);
            }

            if (dsPatients.Tables[0].Rows.Count > 0)
            {
                //Compare lastname
                foreach (DataRow patRow in dsPatients.Tables[0].Rows)
                {
                    if (row.LastName.ToUpper() == patRow["LastName"].ToString().ToUpper())
                    {
                        string message = "Er disse oppføringene samme pasient?" + Environment.NewLine + Environment.NewLine;
                        message += "Eksisterende pasient som ligner: " + Environment.NewLine;
                        string dateStr = "";
                        DateTime tmpDate;
                        if (DateTime.TryParse(patRow["BirthDate"].ToString(), out tmpDate))
                        {
                            dateStr = tmpDate.ToShortDateString() + ", ";
                        }
                        message += patRow["FirstName"].ToString() + " " + patRow["LastName"].ToString() + " (" +
                                    dateStr + patRow["Address1"].ToString() + ", " + patRow["PostalCode"].ToString() + " " + patRow["City"].ToString() + ") " + Environment.NewLine;

                        if (OpusGlobal.Instance().MainWebService.GetNoThanksToTreatmentFlag((int)patRow["ActorID"]))
                        {
                            message += Resources.frmPatientNO_chkNeiTakk_Text + Environment.NewLine;
                        }
                        message += Environment.NewLine;
                        message += "Pasient fra importfil: " + Environment.NewLine;
                        message += row.FirstName + " " + row.LastName + " (" + row.BirthDate.ToShortDateString() + ", "  + row.Address1 + ", " + row.PostalCode + " " + row.City + ")" + Environment.NewLine;

                        if (UserMessage.ShowQuestion(message) == DialogResult.Yes)
                        {
                            row.Customer_ID = (int)patRow["ActorID"];
                            reason = AnnouncementReason.PersonalNo;
                            AddAnnouncement(row, reason);
                            CheckChanges(row, patRow);
                            return;
                        }
                    }
                }
            }

            if (reason == AnnouncementReason.MovedIn && SkoleKretsInDb(row) && row.Reason1 != (int)AnnouncementReason.Deceased && row.Reason1 != (int)AnnouncementReason.MovedOut)
            {
                AddAnnouncement(row, reason);
            }

        }

        void CheckChanges(dsAnnouncement.AnnouncementRow row, DataRow patRow)
        {
            row.Customer_ID = (int)patRow["ActorID"];

            if (patRow["RegDeceased"].ToString() != "")
            {
                string personalNo = ((MainActor)OpusGlobal.Instance().GetCustomer(row.Customer_ID).Data).DisplayedPersonalNo + ", ";
                string patInfo = patRow["FirstName"].ToString() + " " + patRow["LastName"].ToString() + " (" + personalNo + patRow["Address1"].ToString() + ", " + patRow["PostalCode"].ToString() + " " + patRow["City"].ToString() + ") ";

                if (row.Reason1 != (int)AnnouncementReason.Deceased)
                {
                    if (UserMessage.ShowQuestion(string.Format("Pasienten {0} er registrert med status Død, vil du oppheve denne status og sette pasienten som Aktiv?", patInfo)) != DialogResult.No)
                    {
                        AddAnnouncement(row, AnnouncementReason.Administrative, true);
                    }
                }
            }

            if (row.Reason1 == (int)AnnouncementReason.MovedOut)
            {
                //Add moved out
                if (row.PostalCode == "0000" || row.PostalCode == "")
                {
                    row.SearchCriteria2 = "";
                    AddAnnouncement(row, AnnouncementReason.MovedOut);
                    return;
                }

                if (row.Address1.ToUpper() != patRow["Address1"].ToString().ToUpper() ||
                    row.PostalCode != patRow["PostalCode"].ToString() ||
                    ChangedSkoleKrets(row, patRow) ||
                    row.Reason1 == (int)AnnouncementReason.MovedOut)
                {
                    AddAnnouncement(row, AnnouncementReason.MovedOut);
                }

                if (!SkoleKretsInDb(row))
                {
                    AddAnnouncement(row, AnnouncementReason.MovedOut);
                }

                return;
            }
            else
            {
                //Address
                if (row.Address1.ToUpper() != patRow["Address1"].ToString().ToUpper() ||
                  row.PostalCode != patRow["PostalCode"].ToString() ||
                  ChangedSkoleKrets(row, patRow))
                {
                    if (!SkoleKretsInDb(row))
                        AddAnnouncement(row, AnnouncementReason.MovedOut);
                    else
                        AddAnnouncement(row, AnnouncementReason.Address);
                }

                //Dødsfall
                if (row.Reason1 == (int)AnnouncementReason.Deceased)
                {
                    AddAnnouncement(row, AnnouncementReason.Deceased);
                }

                if (row.PostalCode == "0000" || row.PostalCode == "") 
                {
                    AddAnnouncement(row, AnnouncementReason.MovedOut);
                }
            }

            //Navn
            if (row.FirstName.ToUpper() != patRow["FirstName"].ToString().ToUpper() ||
                  row.LastName.ToUpper() != patRow["LastName"].ToString().ToUpper())
            {
                AddAnnouncement(row, AnnouncementReason.Name);
            }

            //Guardian update
            if (_importFromFolkeregister)
            {
                if (!string.IsNullOrWhiteSpace(row.GuardianName.ToString()) || !string.IsNullOrWhiteSpace(patRow["Foresatt1"].ToString()) || !string.IsNullOrWhiteSpace(row.Guardian2Name.ToString()) || !string.IsNullOrWhiteSpace(patRow["Foresatt2"].ToString()))
                {
                    var foresatt1InRegister = patRow["Foresatt1"].ToString().ToUpper();
                    var foresatt2InRegister = patRow["Foresatt2"].ToString().ToUpper();
                    var foresattNamesFromImportFile = row.GuardianName.ToUpper().Split(' ');
                    var foresatt1PersonalNo = patRow["Foresatt1Fdato"].ToString();
                    var foresatt2PersonalNo = patRow["Foresatt2Fdato"].ToString();

                    if (string.IsNullOrWhiteSpace(row.GuardianName) && !string.IsNullOrWhiteSpace(foresatt1InRegister))
                    {
                        row.GuardianName = "Guardian1Removed";
                    }

                    if (string.IsNullOrWhiteSpace(row.Guardian2Name) && !string.IsNullOrWhiteSpace(foresatt2InRegister))
                    {
                        row.Guardian2Name = "Guardian2Removed";
                    }

                    var names2 = row.Guardian2Name.ToUpper().Split(' ');
                    foresattNamesFromImportFile = Append(foresattNamesFromImportFile, names2);

                    if (!foresatt1PersonalNo.Equals(row.GuardianPersonalNo) || !foresatt2PersonalNo.Equals(row.Guardian2PersonalNo))
                    {
                        AddAnnouncement(row, AnnouncementReason.GuardianChanged);
                    }

                    if (CheckGuardian(foresattNamesFromImportFile, foresatt1InRegister, foresatt2InRegister) ||
                        CheckGuardian(foresattNamesFromImportFile, foresatt1InRegister, foresatt2InRegister))
                    {
                        AddAnnouncement(row, AnnouncementReason.GuardianChanged);
                    }
                }
            }
            else
            {
                if (row.GuardianName.ToString() != "")
                {
                    var g1 = patRow["Foresatt1"].ToString().ToUpper();
                    var g2 = patRow["Foresatt2"].ToString().ToUpper();
                    var names = row.GuardianName.ToUpper().Split(' ');

                    if (CheckGuardian(names, g1, g2) ||
                        CheckGuardian(names, g1, g2))
                    {
                        AddAnnouncement(row, AnnouncementReason.GuardianChanged);
                    }
                }
            }
            #region skal forberedes til neste år
            if (SkoleKretsInDb(row)) 
            {
                if (patRow["RegQuitted"] != DBNull.Value && row.Reason1 == (int)AnnouncementReason.Address)
                {
                    AddAnnouncement(row, AnnouncementReason.ReactivateQuitted);
                    return;
                }
                else if (patRow["RegMoved"] != DBNull.Value && row.Reason1 == (int)AnnouncementReason.Address)
                {
                    AddAnnouncement(row, AnnouncementReason.ReactivateMoved);
                } 
            }
            #endregion
        }

        /// <summary>
        /// Adds to arrays together (appends arrayToAppend to the end of arrayInitial)
        /// </summary>
        /// <param name="arrayInitial"></param>
        /// <param name="arrayToAppend"></param>
        /// <returns></returns>
        private string[] Append(string[] arrayInitial, string[] arrayToAppend)
        {
            string[] retArray = new string[arrayInitial.Length + arrayToAppend.Length];
            arrayInitial.CopyTo(retArray, 0);
            arrayToAppend.CopyTo(retArray, arrayInitial.Length);
            return retArray;
        }

        bool ChangedSkoleKrets(dsAnnouncement.AnnouncementRow row, DataRow patRow)
        {
            //Check if the skolekrets for the patient has changed

            if (patRow["School_ID"] == DBNull.Value)
            {
                settings.Tables["SkoleKretser"].DefaultView.RowFilter = "Nr = 0";
            }
            else
            {
                settings.Tables["SkoleKretser"].DefaultView.RowFilter = "Nr = " + patRow["School_ID"].ToString();
            }
            if (settings.Tables["SkoleKretser"].DefaultView.Count > 0)
            {
                int kommuneNr;
                int.TryParse(settings.Tables["SkoleKretser"].DefaultView[0]["Kommunekode"].ToString(), out kommuneNr);
                int krets;
                int.TryParse(settings.Tables["SkoleKretser"].DefaultView[0]["Kretskode"].ToString(), out krets);
                int importKommuneNr;
                int.TryParse(row.SearchCriteria2, out importKommuneNr);
                int importKrets;
                int.TryParse(row.SearchCriteria3, out importKrets);
                if (kommuneNr != importKommuneNr ||
                    krets != importKrets)
                {
                    return true;
                }
                else
                    return false;
            }
            else
            {
                return true;
            }
        }

        bool SkoleKretsInDb(dsAnnouncement.AnnouncementRow row)
        {
            //Check if the skolekrets of the row exists in the settings

            foreach (DataRow r in settings.Tables["SkoleKretser"].Rows)
            {
                int kommuneNr;
                int.TryParse(r["KommuneKode"].ToString(), out kommuneNr);
                int krets;
                int.TryParse(r["KretsKode"].ToString(), out krets);
                int importKommuneNr;
                int.TryParse(row.SearchCriteria2, out importKommuneNr);
                int importKrets;
                int.TryParse(row.SearchCriteria3, out importKrets);
                if (kommuneNr == importKommuneNr &&
                    krets == importKrets)
                {
                    row.SearchCriteria2 = r["Nr"].ToString();
                    return true;
                }
            }
            return false;
        }

        bool CheckGuardian(string[] names, string guardian1, string guardian2)
        {
            foreach (string s in names)
            {
                if (s.Length > 1)
                {
                    if (guardian1.Contains(s) == false && guardian2.Contains(s) == false)
                        return true;
                }
            }

            return false;
        }
        
        int getAuto(string SearchCriteria, int reason, int resIfNotFound)
        {
            object AnnouncementSetting_ID = null;
            foreach (DataRow dr in settings.Tables["AnnouncementArea"].Rows)
            {
                string SearchC = SearchCriteria.ToUpper().Trim();
                string SearchC2 = "";
                if (SearchCriteria.Length >= 8)
                {
                    SearchC2 = SearchCriteria.ToUpper().Trim().Substring(0, 4) + SearchCriteria.ToUpper().Trim().Substring(6, 2);
                }
                if (SearchC == dr["Area"].ToString().ToUpper().Trim() || SearchC2 == dr["Area"].ToString().ToUpper().Trim())
                {
                    AnnouncementSetting_ID = int.Parse(dr["AnnouncementSetting_ID"].ToString());
                }
            }
            if (AnnouncementSetting_ID != null)
            {
                foreach (DataRow dr in settings.Tables["AnnouncementSetting"].Rows)
                {
                    if (AnnouncementSetting_ID.ToString() == dr["AnnouncementSettingID"].ToString())
                    {
                        if ((reason & short.Parse(dr["UpdateTypes"].ToString())) > 0)
                        {
                            return (int)AnnouncementProcessType.Auto;
                        }
                        else
                        {
                            return (int)AnnouncementProcessType.Manual;
                        }
                    }
                }
            }
            return resIfNotFound;
        }

        #endregion

        private void cmdImport_Click(object sender, EventArgs e)
        {
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            int antall = dsAnn.Tables[0].Rows.Count;
            int antallUtenTilgang;
            int userId = OpusGlobal.Instance().ActiveUser.UserID;

            //Insert
            OpusGlobal.Instance().MainWebService.InsertAnnouncement(dsAnn, userId);

            //Update automatics
            dsAnn = OpusGlobal.Instance().MainWebService.GetAnnouncement(true, 0);
            antallUtenTilgang = dsAnn.Tables[0].Rows.Count;
            OpusGlobal.Instance().MainWebService.UpdateAutoAnnouncements(dsAnn, progressBar1, AnnouncementRequest.InsertAnnouncements);

            cmdImport.Enabled = false;
            Cursor.Current = current;
            MessageBox.Show(string.Format(Resources.frmAnnouncement_ImportDone, antall.ToString(), antallUtenTilgang.ToString()));
            OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(AuditEvent.RecordInserted, AuditSeverity.Medium, AuditType.Backend, "Inserted " + antall.ToString() + " announcements / ImportFromFolkeregister", AuditTable.ProgramDefinedTable));

            DataSet ds = OpusGlobal.Instance().MainWebService.GetPatientWith0();
            if (ds.Tables["Employee"].Rows.Count > 0)
            {
                string user = "";
                foreach (DataRow dr in ds.Tables["Employee"].Rows)
                {
                    if (user.Length > 0)
                        user += ", ";
                    user += ((int)dr["EmployeeNo"]).ToString("0000");
                }
                
                UserMessage.ShowWarning(string.Format(Global.Properties.Resources.InfoText_CustomerWith0, user, ds.Tables["Patient"].Rows.Count));
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void optAllAgeGroups_CheckedChanged(object sender, EventArgs e)
        {
            txtAgeGroupFrom.Enabled = false;
            txtAgeGroupTo.Enabled = false;
        }

        private void optAgeGroupsBetween_CheckedChanged(object sender, EventArgs e)
        {
            txtAgeGroupFrom.Enabled = true;
            txtAgeGroupTo.Enabled = true;
            txtAgeGroupFrom.Focus();
        }

        /// <summary>
        /// Formatting of datagridview
        /// </summary>
        private void dgvMain_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            var dgv = sender as DataGridView;

            if (dgv.Columns[e.ColumnIndex].DataPropertyName == "Reason1")
            {
                dgv.Columns[e.ColumnIndex].ValueType = Type.GetType("String");

                var reason = int.Parse(e.Value.ToString());
                switch (reason)
                {
                    case (int)AnnouncementReason.Unknown:
                        e.Value = Resources.frmAnnouncement_Unknown;
                        break;
                    case (int)AnnouncementReason.PersonalNo:
                        e.Value = Resources.frmAnnouncement_PersonalNo;
                        break;
                    case (int)AnnouncementReason.Name:
                        e.Value = Resources.frmAnnouncement_Name;
                        break;
                    case (int)AnnouncementReason.Address:
                        e.Value = Resources.frmAnnouncement_Address;
                        break;
                    case (int)AnnouncementReason.Deceased:
                        e.Value = Resources.frmAnnouncement_Deceased;
                        break;
                    case (int)AnnouncementReason.MovedIn:
                        e.Value = Resources.frmAnnouncement_MovedIn;
                        break;
                    case (int)AnnouncementReason.MovedOut:
                        e.Value = Resources.frmAnnouncement_MovedOut;
                        break;
                    case (int)AnnouncementReason.Administrative:
                        e.Value = Resources.frmAnnouncement_Administrative;
                        break;
                    case (int)AnnouncementReason.Search:
                        e.Value = Resources.frmAnnouncement_Search;
                        break;
                    case (int)AnnouncementReason.GuardianChanged:
                        e.Value = Resources.frmAnnouncement_Guardian;
                        break;
                    case (int)AnnouncementReason.ReactivateQuitted:
                    case (int)AnnouncementReason.ReactivateMoved:
                        e.Value = Resources.frmAnnouncement_QuittedToActive;
                        break;
                }

                e.FormattingApplied = true;
            }
            if (dgv.Columns[e.ColumnIndex].DataPropertyName == "ProcessType")
            {
                dgv.Columns[e.ColumnIndex].ValueType = Type.GetType("String");

                var reason = int.Parse(e.Value.ToString());
                switch (reason)
                {
                    case (int)AnnouncementProcessType.ProcessTypeNotSet:
                        e.Value = Resources.frmAnnouncement_Unknown;
                        break;
                    case (int)AnnouncementProcessType.Auto:
                        e.Value = Resources.frmAnnouncement_Auto;
                        break;
                    case (int)AnnouncementProcessType.Manual:
                        e.Value = Resources.frmAnnouncement_Manual;
                        break;
                }

                e.FormattingApplied = true;
            }
        }

        private void Translate()
        {
            Text = Resources.frmAnnouncementImport_Header;
            lblCounter.Text = string.Format(Resources.frmAnnouncement_Amount_Rows, 0);
            cmdClose.Text = Resources.frmAnnouncement_Close;
            cmdFilter.Text = Resources.frmAnnouncementImport_Filter;
            cmdImport.Text = Resources.frmAnnouncementImport_Import;
            cmdReadFile.Text = Resources.frmAnnouncementImport_ReadFile;
            grpAgeGroup.Text = Resources.frmAnnouncementImport_FrameAgeGroup;
            optAllAgeGroups.Text = Resources.frmAnnouncementImport_FrameAgeGroup_All;
            optAgeGroupsBetween.Text = Resources.frmAnnouncementImport_FrameAgeGroup_From;
            lblTo.Text = Resources.frmAnnouncementImport_FrameAgeGroup_To;
            lblCounterPatients.Text = string.Format(Resources.frmAnnouncement_Amount_RowsWithPatients, 0);

            toolTip.SetToolTip(cmdReadFile, "Hent import fil");
            toolTip.SetToolTip(cmdFilter, "Filtrerer importfilen etter innstillinger og evt aldersutvalg");
            toolTip.SetToolTip(cmdImport, "Importer den filtrerte import filen. Denne funksjonen kan ikke angres.");
            toolTip.SetToolTip(optAllAgeGroups, "Inkluder alle aldersgrupper");
            toolTip.SetToolTip(optAgeGroupsBetween, "Sett alder fra og til, kun denne aldersgruppen står igjen når du klikker Filtrer og vil kunne importeres.");
        }

        void frmImportFolkeregister_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "127");
            }
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.cmdFilter = new OPUS.UI.General.OpusButton();
            this.cmdImport = new OPUS.UI.General.OpusButton();
            this.lblCounter = new OPUS.UI.General.OpusLabel();
            this.dgvMain = new OPUS.UI.General.OpusDataGridView();
            this.cmdReadFile = new OPUS.UI.General.OpusButton();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.grpAgeGroup = new OPUS.UI.General.OpusGroupBox();
            this.txtAgeGroupTo = new OPUS.UI.General.OpusTextBox();
            this.txtAgeGroupFrom = new OPUS.UI.General.OpusTextBox();
            this.optAllAgeGroups = new OPUS.UI.General.OpusRadioButton();
            this.optAgeGroupsBetween = new OPUS.UI.General.OpusRadioButton();
            this.lblTo = new OPUS.UI.General.OpusLabel();
            this.grpGuardian = new OPUS.UI.General.OpusGroupBox();
            this.radioButton10 = new OPUS.UI.General.OpusRadioButton();
            this.optNoGuardian = new OPUS.UI.General.OpusRadioButton();
            this.optGuardianWithoutReg = new OPUS.UI.General.OpusRadioButton();
            this.optGuardian = new OPUS.UI.General.OpusRadioButton();
            this.richTextBox1 = new System.Windows.Forms.RichTextBox();
            this.lblCounterPatients = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMain)).BeginInit();
            this.grpAgeGroup.SuspendLayout();
            this.grpGuardian.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(995, 385);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.TabIndex = 21;
            this.cmdClose.Text = "Stäng";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // progressBar1
            // 
            this.progressBar1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.progressBar1.Location = new System.Drawing.Point(842, 356);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(228, 23);
            this.progressBar1.TabIndex = 19;
            // 
            // cmdFilter
            // 
            this.cmdFilter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdFilter.BackColor = System.Drawing.Color.Transparent;
            this.cmdFilter.DockingControl = null;
            this.cmdFilter.Location = new System.Drawing.Point(842, 385);
            this.cmdFilter.Name = "cmdFilter";
            this.cmdFilter.Size = new System.Drawing.Size(68, 23);
            this.cmdFilter.TabIndex = 18;
            this.cmdFilter.Text = "Filtrera";
            this.cmdFilter.UseVisualStyleBackColor = false;
            this.cmdFilter.Click += new System.EventHandler(this.cmdFilter_Click);
            // 
            // cmdImport
            // 
            this.cmdImport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdImport.BackColor = System.Drawing.Color.Transparent;
            this.cmdImport.DockingControl = null;
            this.cmdImport.Location = new System.Drawing.Point(921, 385);
            this.cmdImport.Name = "cmdImport";
            this.cmdImport.Size = new System.Drawing.Size(68, 23);
            this.cmdImport.TabIndex = 17;
            this.cmdImport.Text = "Importera";
            this.cmdImport.UseVisualStyleBackColor = false;
            this.cmdImport.Click += new System.EventHandler(this.cmdImport_Click);
            // 
            // lblCounter
            // 
            this.lblCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblCounter.AutoSize = true;
            this.lblCounter.BorderColor = System.Drawing.Color.Black;
            this.lblCounter.BorderWidth = 1;
            this.lblCounter.Location = new System.Drawing.Point(789, 17);
            this.lblCounter.Name = "lblCounter";
            this.lblCounter.Size = new System.Drawing.Size(40, 13);
            this.lblCounter.TabIndex = 14;
            this.lblCounter.Text = "0 rader";
            this.lblCounter.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // dgvMain
            // 
            this.dgvMain.AllowUserToAddRows = false;
            this.dgvMain.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvMain.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.dgvMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvMain.DefaultCellStyle = dataGridViewCellStyle2;
            this.dgvMain.Location = new System.Drawing.Point(12, 37);
            this.dgvMain.Name = "dgvMain";
            this.dgvMain.ReadOnly = true;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvMain.RowHeadersDefaultCellStyle = dataGridViewCellStyle3;
            this.dgvMain.Size = new System.Drawing.Size(824, 370);
            this.dgvMain.TabIndex = 12;
            this.dgvMain.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvMain_CellFormatting);
            // 
            // cmdReadFile
            // 
            this.cmdReadFile.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdReadFile.DockingControl = null;
            this.cmdReadFile.Location = new System.Drawing.Point(842, 34);
            this.cmdReadFile.Name = "cmdReadFile";
            this.cmdReadFile.Size = new System.Drawing.Size(156, 23);
            this.cmdReadFile.TabIndex = 11;
            this.cmdReadFile.Text = "Läs fil";
            this.cmdReadFile.UseVisualStyleBackColor = true;
            this.cmdReadFile.Click += new System.EventHandler(this.cmdReadFile_Click);
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            // 
            // grpAgeGroup
            // 
            this.grpAgeGroup.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.grpAgeGroup.Controls.Add(this.txtAgeGroupTo);
            this.grpAgeGroup.Controls.Add(this.txtAgeGroupFrom);
            this.grpAgeGroup.Controls.Add(this.optAllAgeGroups);
            this.grpAgeGroup.Controls.Add(this.optAgeGroupsBetween);
            this.grpAgeGroup.Controls.Add(this.lblTo);
            this.grpAgeGroup.Location = new System.Drawing.Point(842, 277);
            this.grpAgeGroup.Name = "grpAgeGroup";
            this.grpAgeGroup.Size = new System.Drawing.Size(231, 73);
            this.grpAgeGroup.TabIndex = 22;
            this.grpAgeGroup.TabStop = false;
            this.grpAgeGroup.Text = "Age group";
            // 
            // txtAgeGroupTo
            // 
            this.errorProvider.SetAllowEmpty(this.txtAgeGroupTo, true);
            this.txtAgeGroupTo.Enabled = false;
            this.errorProvider.SetFieldType(this.txtAgeGroupTo, OPUS.UI.General.FieldType.Cpr);
            this.txtAgeGroupTo.Location = new System.Drawing.Point(180, 40);
            this.errorProvider.SetMaxSize(this.txtAgeGroupTo, 0);
            this.errorProvider.SetMinSize(this.txtAgeGroupTo, 0);
            this.txtAgeGroupTo.Name = "txtAgeGroupTo";
            this.txtAgeGroupTo.Size = new System.Drawing.Size(37, 20);
            this.txtAgeGroupTo.TabIndex = 2;
            this.txtAgeGroupTo.Text = "20";
            // 
            // txtAgeGroupFrom
            // 
            this.errorProvider.SetAllowEmpty(this.txtAgeGroupFrom, true);
            this.txtAgeGroupFrom.Enabled = false;
            this.errorProvider.SetFieldType(this.txtAgeGroupFrom, OPUS.UI.General.FieldType.Cpr);
            this.txtAgeGroupFrom.Location = new System.Drawing.Point(103, 40);
            this.errorProvider.SetMaxSize(this.txtAgeGroupFrom, 0);
            this.errorProvider.SetMinSize(this.txtAgeGroupFrom, 0);
            this.txtAgeGroupFrom.Name = "txtAgeGroupFrom";
            this.txtAgeGroupFrom.Size = new System.Drawing.Size(37, 20);
            this.txtAgeGroupFrom.TabIndex = 1;
            this.txtAgeGroupFrom.Text = "3";
            // 
            // optAllAgeGroups
            // 
            this.optAllAgeGroups.Checked = true;
            this.optAllAgeGroups.Location = new System.Drawing.Point(9, 19);
            this.optAllAgeGroups.Name = "optAllAgeGroups";
            this.optAllAgeGroups.Size = new System.Drawing.Size(219, 17);
            this.optAllAgeGroups.TabIndex = 0;
            this.optAllAgeGroups.TabStop = true;
            this.optAllAgeGroups.Text = "Include all age groups";
            this.optAllAgeGroups.UseVisualStyleBackColor = true;
            this.optAllAgeGroups.CheckedChanged += new System.EventHandler(this.optAllAgeGroups_CheckedChanged);
            // 
            // optAgeGroupsBetween
            // 
            this.optAgeGroupsBetween.Location = new System.Drawing.Point(9, 42);
            this.optAgeGroupsBetween.Name = "optAgeGroupsBetween";
            this.optAgeGroupsBetween.Size = new System.Drawing.Size(97, 17);
            this.optAgeGroupsBetween.TabIndex = 0;
            this.optAgeGroupsBetween.TabStop = true;
            this.optAgeGroupsBetween.Text = "Include from";
            this.optAgeGroupsBetween.UseVisualStyleBackColor = true;
            this.optAgeGroupsBetween.CheckedChanged += new System.EventHandler(this.optAgeGroupsBetween_CheckedChanged);
            // 
            // lblTo
            // 
            this.lblTo.BorderColor = System.Drawing.Color.Black;
            this.lblTo.BorderWidth = 1;
            this.lblTo.Location = new System.Drawing.Point(147, 44);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new System.Drawing.Size(40, 15);
            this.lblTo.TabIndex = 3;
            this.lblTo.Text = "to";
            // 
            // grpGuardian
            // 
            this.grpGuardian.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.grpGuardian.Controls.Add(this.radioButton10);
            this.grpGuardian.Controls.Add(this.optNoGuardian);
            this.grpGuardian.Controls.Add(this.optGuardianWithoutReg);
            this.grpGuardian.Controls.Add(this.optGuardian);
            this.grpGuardian.Location = new System.Drawing.Point(842, 64);
            this.grpGuardian.Name = "grpGuardian";
            this.grpGuardian.Size = new System.Drawing.Size(231, 75);
            this.grpGuardian.TabIndex = 23;
            this.grpGuardian.TabStop = false;
            this.grpGuardian.Text = "Guardian";
            this.grpGuardian.Visible = false;
            // 
            // radioButton10
            // 
            this.radioButton10.AutoSize = true;
            this.radioButton10.Location = new System.Drawing.Point(227, -46);
            this.radioButton10.Name = "radioButton10";
            this.radioButton10.Size = new System.Drawing.Size(85, 17);
            this.radioButton10.TabIndex = 0;
            this.radioButton10.TabStop = true;
            this.radioButton10.Text = "radioButton1";
            this.radioButton10.UseVisualStyleBackColor = true;
            // 
            // optNoGuardian
            // 
            this.optNoGuardian.Location = new System.Drawing.Point(7, 51);
            this.optNoGuardian.Name = "optNoGuardian";
            this.optNoGuardian.Size = new System.Drawing.Size(266, 17);
            this.optNoGuardian.TabIndex = 0;
            this.optNoGuardian.TabStop = true;
            this.optNoGuardian.Text = "Don\'t update guardian";
            this.optNoGuardian.UseVisualStyleBackColor = true;
            // 
            // optGuardianWithoutReg
            // 
            this.optGuardianWithoutReg.Location = new System.Drawing.Point(7, 33);
            this.optGuardianWithoutReg.Name = "optGuardianWithoutReg";
            this.optGuardianWithoutReg.Size = new System.Drawing.Size(277, 17);
            this.optGuardianWithoutReg.TabIndex = 0;
            this.optGuardianWithoutReg.TabStop = true;
            this.optGuardianWithoutReg.Text = "Update where registration doesn\'t exists";
            this.optGuardianWithoutReg.UseVisualStyleBackColor = true;
            // 
            // optGuardian
            // 
            this.optGuardian.Checked = true;
            this.optGuardian.Location = new System.Drawing.Point(7, 15);
            this.optGuardian.Name = "optGuardian";
            this.optGuardian.Size = new System.Drawing.Size(266, 17);
            this.optGuardian.TabIndex = 0;
            this.optGuardian.TabStop = true;
            this.optGuardian.Text = "Update guardian";
            this.optGuardian.UseVisualStyleBackColor = true;
            // 
            // richTextBox1
            //
            this.richTextBox1.BackColor = System.Drawing.SystemColors.Info;
            this.richTextBox1.Location = new System.Drawing.Point(842, 63);
            this.richTextBox1.Name = "richTextBox1";
            this.richTextBox1.ReadOnly = true;
            this.richTextBox1.Size = new System.Drawing.Size(231, 208);
            this.richTextBox1.TabIndex = 24;
            this.richTextBox1.Text = "kode\t\tText\n1\t\t1.Bosatt\n2\t\t2.Utflytet\n3\t\t3.Utvandret\t\n4\t\t4.Forsvunnet\n5\t\t5.Død\n6\t\t6.Utgått fnr korrigert til nytt\n"+
                "7\t\t7.Fødselsregistrert\n8\t\t8.Annullert tilgang \n9\t\t9.Uregistrert person";
            // 
            // lblCounterPatients
            // 
            this.lblCounterPatients.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblCounterPatients.AutoSize = true;
            this.lblCounterPatients.BorderColor = System.Drawing.Color.Black;
            this.lblCounterPatients.BorderWidth = 1;
            this.lblCounterPatients.Location = new System.Drawing.Point(655, 17);
            this.lblCounterPatients.Name = "lblCounterPatients";
            this.lblCounterPatients.Size = new System.Drawing.Size(89, 13);
            this.lblCounterPatients.TabIndex = 25;
            this.lblCounterPatients.Text = "0 Antall Pasienter";
            this.lblCounterPatients.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // frmImportFolkeregister
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1079, 419);
            this.Controls.Add(this.lblCounterPatients);
            this.Controls.Add(this.richTextBox1);
            this.Controls.Add(this.grpGuardian);
            this.Controls.Add(this.grpAgeGroup);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.cmdFilter);
            this.Controls.Add(this.cmdImport);
            this.Controls.Add(this.lblCounter);
            this.Controls.Add(this.dgvMain);
            this.Controls.Add(this.cmdReadFile);
            this.Name = "frmImportFolkeregister";
            this.Text = "frmImportFolkeregister";
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmImportFolkeregister_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMain)).EndInit();
            this.grpAgeGroup.ResumeLayout(false);
            this.grpAgeGroup.PerformLayout();
            this.grpGuardian.ResumeLayout(false);
            this.grpGuardian.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

    }

}
