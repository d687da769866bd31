/*
 * Reads a population-register change file picked by the user and turns each record into an
 * announcement row for one company. It sends those rows through the main web service, then
 * refreshes the stored announcements. GetAnnouncementManual reads the file line by line into the
 * instance's private buffer fields. Each "#POST_SLUT" line runs the filters and builds a row from
 * what is buffered, and ResetVariables then clears the buffer for the next record. Company
 * settings fetched first set which area value SameArea compares and which reasons get ProcessType
 * 1. The path and file-name properties set by the constructor are joined into paths by
 * DeleteAnnouncementFiles and WriteParamFile.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;

namespace OPUS.UI.Main {
    /// <summary>
    /// The record being parsed lives in instance fields, not locals, so two imports running on the
    /// same instance at once would mix their records.
    /// </summary>
    public class Master {
        /// <summary>
        /// Helper created with the instance. It is used here for the registry lookup in the
        /// constructor, for turning the date line into a DateTime, and for deriving a birth date
        /// from a personal number.
        /// </summary>
        internal AnnouncementGeneral General {
            get {
                return _general;
            }
        }

        internal string AnnouncementParamFile {
            get {
                return _paramFile;
            }
            set {
                _paramFile = value;
            }
        }

        internal string AnnouncementFile {
            get {
                return _masterFile;
            }
            set {
                _masterFile = value;
            }
        }

        internal string AnnouncementLogFile {
            get {
                return _masterFileLog;
            }
            set {
                _masterFileLog = value;
            }
        }

        internal string AnnouncementProgram {
            get {
                return _masterProgram;
            }
            set {
                _masterProgram = value;
            }
        }

        /// <summary>
        /// Filled from the registry value "Path". DeleteAnnouncementFiles accepts it with or
        /// without a trailing backslash, but WriteParamFile appends the parameter file name
        /// directly, so there it has to end in a backslash.
        /// </summary>
        public string AnnouncementPath {
            get {
                return _path;
            }
            set {
                _path = value;
            }
        }

        /// <summary>
        /// Name of the subfolder under AnnouncementPath that holds the announcement file and its
        /// log, as in AnnouncementPath + CurrentDatabase + "\\" + AnnouncementFile.
        /// </summary>
        public string CurrentDatabase {
            get {
                return _currentDatabase;
            }
            set {
                _currentDatabase = value;
            }
        }

        internal string Server {
            get {
                return _server;
            }
            set {
                _server = value;
            }
        }

        internal string Database {
            get {
                return _database;
            }
            set {
                _database = value;
            }
        }

        /// <summary>
        /// Written into the parameter file only when it is not an empty string.
        /// </summary>
        internal string MasterID {
            get {
                return _masterID;
            }
            set {
                _masterID = value;
            }
        }
        /// <summary>
        /// Buffer for the record now being read. Each tag line overwrites one field, and
        /// ResetVariables empties them all after every record so that no value leaks into the next
        /// one.
        /// </summary>
        private string _announcementDateString = "";
        private string _announcementType = "";
        private string _termCode = "";
        private string _personalNo = "";
        private string _oldPersonalNo = "";
        private string _firstName = "";
        private string _lastName = "";
        private string _address1 = "";
        private string _address1_2 = "";
        private string _address2 = "";
        private string _postalCode = "";
        private string _city = "";
        private string _lan = "";
        private string _kommun = "";
        private string _forsamling = "";
        private string _keyCode = "";
        private string _clinikCode = "";
        /// <summary>
        /// Compared with "AV" when a record ends, both to drop it and to promote a record with no
        /// reason to Close.
        /// </summary>
        private string _unregisterType = "";
        private AnnouncementGeneral _general = new AnnouncementGeneral();

        private string _masterFile;
        private string _masterFileLog;
        private string _paramFile;
        private string _masterProgram;
        private string _path;
        private string _currentDatabase;
        private string _server;
        private string _database;
        private string _masterID;
        /// <summary>
        /// Reason code from GetReason. Record processing may replace it (Close, NewBorn,
        /// AddressEndedInOrganisation), and it is tested bit by bit against the company's reason
        /// mask.
        /// </summary>
        private short _reason;

        /// <summary>
        /// Leaves the file names, path and connection fields null, so they must be set before
        /// DeleteAnnouncementFiles or WriteParamFile is used.
        /// </summary>
        public Master() {
        }

        /// <summary>
        /// Sets the fixed program, parameter, data and log file names, reads the base path from the
        /// registry through General, and stores the connection values passed in.
        /// </summary>
        public Master(string server, string database, string masterID) {
            AnnouncementProgram = "min_32s.exe";
            AnnouncementParamFile = "master.min";
            AnnouncementFile = "Aviseringar.txt";
            AnnouncementLogFile = "Aviseringar.log";
            AnnouncementPath = General.GetValueFromRegistry("Path");
            Server = server;
            Database = database;
            MasterID = masterID;
        }

        /// <summary>
        /// Returns false, without sending anything to the web service, in three cases: the company
        /// has no setting or area rows, the dialog is cancelled, or any exception is raised inside
        /// the try. Otherwise it inserts, refreshes, shows the counts, audits and returns true,
        /// even when no record passed the filters.
        /// </summary>
        public bool GetAnnouncementManual(int company_ID) {
            dsAnnouncement ds = new dsAnnouncement();
            dsAnnouncement.AnnouncementRow dr = null;
            short searchType = 0;
            int iDReasons = 0;
            int i_customerID = 0;
            bool isImporting = false;
            int c = 0;
            int count = 0;
            DateTime dateChanged = new DateTime();

            // The returned DataSet must contain the tables "AnnouncementSetting" and
            // "AnnouncementArea". It is also passed to every SameArea call below.
            System.Data.DataSet announcementSettings = OpusGlobal.Instance().MainWebService.GetAnnouncementSettings(company_ID);

            if (announcementSettings.Tables["AnnouncementSetting"].Rows.Count > 0) {
                // The third column of the first setting row is parsed as the bitmask of reasons
                // that get ProcessType 1. A non-numeric value throws here, outside the try, so the
                // exception goes to the caller.
                iDReasons = Int32.Parse((announcementSettings.Tables["AnnouncementSetting"].Rows[0])[2].ToString());
            } else {
                return false;
            }

            if (announcementSettings.Tables["AnnouncementArea"].Rows.Count > 0) {
                // The third column of the first area row picks the record value that is matched
                // against the company's areas: the county concatenation, the postal code or the
                // clinic code.
                searchType = Int16.Parse((announcementSettings.Tables["AnnouncementArea"].Rows[0])[2].ToString());
            } else {
                return false;
            }

            // Encoding.Default is the system ANSI code page on .NET Framework. The "Ä" in the date
            // tag only matches when the file was written in a code page that encodes it the same
            // way.
            System.Text.Encoding encodingStreamReader = System.Text.Encoding.Default;

            try {
                OpenFileDialog openFileDialog = new OpenFileDialog();
                openFileDialog.Filter = "Text Files (.txt)|*.txt|All Files (*.*)|*.*";
                openFileDialog.FilterIndex = 1;

                if (openFileDialog.ShowDialog() != DialogResult.OK) {
                    return false;
                }

                // The using block closes the reader before File.Move renames the file. Moving a
                // file that is still open would fail.
                using (StreamReader sr = new StreamReader(openFileDialog.FileName, encodingStreamReader)) {
                    string line;

                    while ((line = sr.ReadLine()) != null) {
                        // The tag is 14 characters long and the value is taken from index 15, so
                        // one separator character is skipped. ResetVariables does not touch
                        // dateChanged, so every later record gets this date until another date
                        // line appears.
                        if (line.Length > 13 && line.Substring(0, 14) == "#DATUM_ÄNDRING") {
                            _announcementDateString = line.Substring(15);
                            dateChanged = this.General.ConvertStringToDate(_announcementDateString);
                        }

                        // Any line of at least 10 characters is split into a 10-character tag and
                        // a value starting at index 10. Tags with no case are ignored, including
                        // the date line, whose first 10 characters match nothing.
                        if (line.Length > 9) {
                            _termCode = line.Substring(0, 10);

                            switch (_termCode) {
                                case "#UP 01001 ":
                                    _personalNo = line.Substring(10);
                                    break;
                                case "#UP 01004 ":
                                    _announcementType = line.Substring(10);
                                    // The reason is worked out as soon as the type line is read,
                                    // because the 01005 case below tests it. That only works if
                                    // the 01004 line comes before 01005 in a record.
                                    this._reason = GetReason(this._announcementType);
                                    break;
                                case "#UP 01005 ":
                                    // The old personal number is kept only when the reason already
                                    // parsed equals 1. Otherwise the line is ignored and the
                                    // lookup later uses the current number.
                                    if (this._reason == 1) _oldPersonalNo = line.Substring(10);
                                    break;
                                case "#UP 01006 ":
                                    _unregisterType = line.Substring(10);
                                    break;
                                case "#UP 01012 ":
                                    _firstName = line.Substring(10);
                                    break;
                                case "#UP 01014 ":
                                    _lastName = line.Substring(10);
                                    break;
                                case "#UP 01022 ":
                                    _lan = line.Substring(10);
                                    break;
                                case "#UP 01023 ":
                                    _kommun = line.Substring(10);
                                    break;
                                case "#UP 01024 ":
                                    _forsamling = line.Substring(10);
                                    break;
                                case "#UP 01031 ":
                                    _address1 = line.Substring(10);
                                    break;
                                case "#UP 01032 ":
                                    _address1_2 = line.Substring(10);
                                    break;
                                // When no 01031 line has filled _address1, this value plus a space
                                // and the 01032 value becomes _address1; otherwise it goes to
                                // _address2. Example: 01032 "B" then 01033 "A" with no 01031 gives
                                // _address1 "A B". If 01032 comes after this line, its value is
                                // not appended.
                                case "#UP 01033 ":
                                    if (_address1 == "") {
                                        _address1 = line.Substring(10);
                                        _address1 = _address1 + " " + _address1_2;
                                    } else {
                                        _address2 = line.Substring(10);
                                        _address2 = _address2 + " " + _address1_2;
                                    }
                                    break;
                                case "#UP 01034 ":
                                    _postalCode = line.Substring(10);
                                    break;
                                case "#UP 01035 ":
                                    _city = line.Substring(10);
                                    break;
                                case "#UP 09050 ":
                                    _keyCode = line.Substring(10);
                                    break;
                                case "#UP 09536 ":
                                    _clinikCode = line.Substring(10);
                                    break;

                                //Endoffile
                                case "#POST_SLUT":
                                    //No reason = amnesty
                                    if (this._reason != (short)AnnouncementReason.Close && this._unregisterType == "AV") {
                                        // A record of unregister type "AV" is kept here only when
                                        // its reason is already Close. Every drop path calls
                                        // ResetVariables before break, because break skips the
                                        // reset at the end of the case.
                                        ResetVariables();
                                        break;
                                    }
                                    // The first four characters of the personal number are read as
                                    // the birth year. A shorter or non-numeric value throws, which
                                    // leaves the whole read loop and lands in the catch below; no
                                    // record from the file is saved, and the file is not renamed.
                                    c = System.Convert.ToInt32(_personalNo.Substring(0, 4));

                                    // do not handle persn (old persons no) before 1900 (shortage of db memory)
                                    if (c < 1900) {
                                        // Example: a personal number starting "1899" gives c =
                                        // 1899, so the record is dropped before any lookup.
                                        ResetVariables();
                                        break;
                                    }
                                    //Controll that reason is set and if unregistered is set to K (KLART)
                                    if (this._reason == 0) {
                                        // A record still without a reason becomes Close when its
                                        // unregister type is "AV"; with an empty type it stays 0
                                        // and is dropped just below.
                                        if (this._unregisterType == "AV") this._reason = (short)AnnouncementReason.Close;
                                        if (this._unregisterType == "") this._reason = 0;
                                    }
                                    //Announcement Reason is empty
                                    if (this._reason == 0) {
                                        ResetVariables();
                                        break;
                                    }

                                    // The lookup uses the old personal number when one was
                                    // buffered, otherwise the current one. A customer id is taken
                                    // only when exactly one patient matches; no match or several
                                    // matches leave 0, which is treated as an unknown person.
                                    // dataSet is kept for the name comparisons further down.
                                    i_customerID = 0;
                                    System.Data.DataSet dataSet;
                                    if (_oldPersonalNo == "") {
                                        dataSet = OPUS.Global.OpusGlobal.Instance().MainWebService.GetPatientByPersonalNr(_personalNo);
                                        if (dataSet.Tables[0].Rows.Count == 1) {
                                            i_customerID = (int)dataSet.Tables[0].Rows[0]["ActorID"];
                                        }
                                    } else {
                                        dataSet = OPUS.Global.OpusGlobal.Instance().MainWebService.GetPatientByPersonalNr(_oldPersonalNo);
                                        if (dataSet.Tables[0].Rows.Count == 1) {
                                            i_customerID = (int)dataSet.Tables[0].Rows[0]["ActorID"];
                                        }
                                    }

                                    //Check if customer is NOT in company area
                                    if (i_customerID == 0) {
                                        // An unknown person whose area value is not among the
                                        // company's areas is dropped. isImporting only marks that
                                        // drop here. A searchType other than the three listed
                                        // applies no area filter.
                                        switch (searchType) {
                                            //Check if county id doesn't exist
                                            case (short)SearchType.County:
                                                if (!SameArea(announcementSettings, _lan + _kommun + _forsamling)) {
                                                    isImporting = true;
                                                    ResetVariables();
                                                }
                                                break;
                                            //Check if zip code doesn't exist
                                            case (short)SearchType.ZipCode:
                                                if (!SameArea(announcementSettings, _postalCode)) {
                                                    isImporting = true;
                                                    ResetVariables();
                                                }
                                                break;
                                            //Check if key code doesn't exist
                                            case (short)SearchType.KeyCode:
                                                if (!SameArea(announcementSettings, _clinikCode)) {
                                                    isImporting = true;
                                                    ResetVariables();
                                                }
                                                break;
                                        }

                                        if (isImporting) {
                                            // The flag is cleared so the next record starts from
                                            // false. This break leaves the whole "#POST_SLUT"
                                            // case, because the inner switch has already ended.
                                            isImporting = false;
                                            break;
                                        }
                                    }

                                    //Customer is not member of the organisation and "Amnesty" is chosen
                                    if (i_customerID == 0 && (this._reason == (short)AnnouncementReason.Close)) {
                                        // Unknown persons with reason Close are dropped; Close
                                        // records are only kept for existing customers.
                                        ResetVariables();
                                        break;
                                    }

                                    //Check if customer is unknown and is then going to be saved as a new born
                                    if (i_customerID == 0) {
                                        // An unknown person is kept only as a new born, with the
                                        // first four digits of the personal number taken as the
                                        // birth year. Example: the current year minus that year
                                        // equals 19, so the reason becomes NewBorn; at 20 or more
                                        // the record is dropped.
                                        DateTime now = DateTime.Now;
                                        int year = now.Year;
                                        c = System.Convert.ToInt32(_personalNo.Substring(0, 4));
                                        if (year - c < 20) {
                                            _reason = (short)AnnouncementReason.NewBorn;
                                        } else {
                                            ResetVariables();
                                            break;
                                        }
                                    }

                                    //Name change for persons younger than 20 outside the area
                                    if (this._reason == (short)AnnouncementReason.NameChange) {
                                        // A known person with a name change who is under 20 and
                                        // whose area value is not among the company's areas is
                                        // recorded as AddressEndedInOrganisation instead. Persons
                                        // aged 20 or more keep NameChange.
                                        int nowFullYear = DateTime.Now.Year;
                                        c = System.Convert.ToInt32(_personalNo.Substring(0, 4));

                                        if (nowFullYear - c < 20) {
                                            switch (searchType) {
                                                case (short)SearchType.County:
                                                    if (!SameArea(announcementSettings, _lan + _kommun + _forsamling)) {
                                                        this._reason = (short)AnnouncementReason.AddressEndedInOrganisation;
                                                    }
                                                    break;
                                                case (short)SearchType.ZipCode:
                                                    if (!SameArea(announcementSettings, _postalCode)) {
                                                        this._reason = (short)AnnouncementReason.AddressEndedInOrganisation;
                                                    }
                                                    break;
                                                case (short)SearchType.KeyCode:
                                                    if (!SameArea(announcementSettings, _clinikCode)) {
                                                        this._reason = (short)AnnouncementReason.AddressEndedInOrganisation;
                                                    }
                                                    break;
                                            }
                                        }
                                    }

                                    count++;

                                    // AnnouncementID 0 and ProcessResult 0 are set for every new
                                    // row. AnnouncementDate is the latest date line, or the
                                    // default DateTime when the file had none before this record.
                                    dr = (OPUS.Data.Main.dsAnnouncement.AnnouncementRow)ds.Announcement.NewRow();
                                    dr.AnnouncementID = 0;
                                    dr.Company_id = company_ID;
                                    dr.RegDate = DateTime.Now;
                                    dr.AnnouncementDate = dateChanged;
                                    dr.Reason1 = this._reason;
                                    dr.ProcessResult = 0;
                                    dr.Customer_ID = i_customerID;
                                    dr.BirthDate = this.General.GetFDato(_personalNo);
                                    dr.PersonalNo = _personalNo;

                                    // The values are trimmed before the length checks below, so
                                    // truncation counts only the text itself.
                                    _firstName = _firstName.Trim();
                                    _lastName = _lastName.Trim();
                                    _address1 = _address1.Trim();
                                    _address2 = _address2.Trim();
                                    _city = _city.Trim();

                                    if (dataSet.Tables[0].Rows.Count == 1) {
                                        // With exactly one stored patient, the stored first name
                                        // is kept when the file's first name contains it, ignoring
                                        // case, and the stored name has more than one character.
                                        // Example: file "ANNA MARIA", stored "Anna" gives "Anna".
                                        // Otherwise the file name is used, cut to 50 characters.
                                        if ((_firstName.ToUpper()).Contains(dataSet.Tables[0].Rows[0]["FirstName"].ToString().ToUpper().Trim()) && dataSet.Tables[0].Rows[0]["FirstName"].ToString().ToUpper().Trim().Length > 1) {
                                            dr.FirstName = dataSet.Tables[0].Rows[0]["FirstName"].ToString();
                                        } else if (_firstName.Length > 50) {
                                            dr.FirstName = _firstName.Substring(0, 50);
                                        } else {
                                            dr.FirstName = _firstName;
                                        }
                                    } else if (_firstName.Length > 50) {
                                        dr.FirstName = _firstName.Substring(0, 50);
                                    } else {
                                        dr.FirstName = _firstName;
                                    }
                                    if (dataSet.Tables[0].Rows.Count == 1) {
                                        // The stored last name is kept only when it equals the
                                        // file's last name, ignoring case and surrounding spaces.
                                        // Otherwise the file name is used, cut to 50 characters.
                                        if (_lastName.ToUpper().Trim() == dataSet.Tables[0].Rows[0]["LastName"].ToString().ToUpper().Trim()) {
                                            dr.LastName = dataSet.Tables[0].Rows[0]["LastName"].ToString();
                                        } else if (_lastName.Length > 50) {
                                            dr.LastName = _lastName.Substring(0, 50);
                                        } else {
                                            dr.LastName = _lastName;
                                        }
                                    } else if (_lastName.Length > 50) {
                                        dr.LastName = _lastName.Substring(0, 50);
                                    } else {
                                        dr.LastName = _lastName;
                                    }

                                    // A NameChange record that reaches this point has a known
                                    // customer, which needs exactly one lookup row, so Rows[0]
                                    // exists. If both names end up equal to the stored ones,
                                    // nothing has changed and the record is dropped.
                                    if (this._reason == (short)AnnouncementReason.NameChange && (dr.FirstName == dataSet.Tables[0].Rows[0]["FirstName"].ToString() && (dr.LastName == dataSet.Tables[0].Rows[0]["LastName"].ToString()))) {
                                        ResetVariables();
                                        break;
                                    }

                                    // Address lines are cut to 40 characters and the city to 50.
                                    // The postal code and the search criteria are copied with no
                                    // length limit.
                                    if (_address1.Length > 40) {
                                        dr.Address1 = _address1.Substring(0, 40);
                                    } else {
                                        dr.Address1 = _address1;
                                    }
                                    if (_address2.Length > 40) {
                                        dr.Address2 = _address2.Substring(0, 40);
                                    } else {
                                        dr.Address2 = _address2;
                                    }
                                    if (_city.Length > 50) {
                                        dr.City = _city.Substring(0, 50);
                                    } else {
                                        dr.City = _city;
                                    }
                                    dr.PostalCode = _postalCode;
                                    // SearchCriteria1 holds the same concatenation that the County
                                    // search compares in SameArea.
                                    dr.SearchCriteria1 = _lan + _kommun + _forsamling;
                                    dr.SearchCriteria2 = _keyCode;
                                    dr.SearchCriteria3 = _clinikCode;
                                    // Example: mask 6 and reason 2 give 6 & 2 = 2, so ProcessType
                                    // is 1. Reason 1 gives 6 & 1 = 0, so ProcessType is 2.
                                    if ((iDReasons & this._reason) == this._reason) {
                                        dr.ProcessType = 1;
                                    } else {
                                        dr.ProcessType = 2;
                                    }

                                    // Rows are only collected in memory. They are sent in a single
                                    // call after the whole file has been read and renamed.
                                    ds.Announcement.Rows.Add(dr);
                                    ResetVariables();
                                    break;
                            }
                        }
                    }
                }
                //Rename importfile
                File.Move(openFileDialog.FileName, openFileDialog.FileName + ".imported");
            } catch (Exception ex) {
                // Any failure in the try, such as opening, parsing, a web service lookup or the
                // rename, lands here. All collected rows are discarded, and a failure before the
                // move leaves the file under its own name.
                MessageBox.Show(ex.Message);
                return false;
            }

            // Counts only the rows built from this file. The second count shown comes from the
            // refreshed set fetched below.
            int nrOfImportedAnnouncements = ds.Tables[0].Rows.Count;
            int user_ID = OpusGlobal.Instance().ActiveUser.UserID;
            OpusGlobal.Instance().MainWebService.InsertAnnouncement(ds, user_ID);

            // Update announcements
            ds = OpusGlobal.Instance().MainWebService.GetAnnouncement(true, 0);
            // ds is replaced by the announcements returned from GetAnnouncement(true, 0). That
            // whole set is handed to UpdateAutoAnnouncements together with a new ProgressBar that
            // is not placed on any form.
            int nrOfAnnouncementsInDb = ds.Tables[0].Rows.Count;
            OpusGlobal.Instance().MainWebService.UpdateAutoAnnouncements(ds, new ProgressBar(), AnnouncementRequest.Saro);
            MessageBox.Show(string.Format(Properties.Resources.frmAnnouncement_ImportDone, nrOfImportedAnnouncements.ToString(), nrOfAnnouncementsInDb.ToString()));
            // The audit entry records only the number of rows inserted from this file.
            OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(AuditEvent.AnnouncementImported, AuditSeverity.Info, AuditType.Edit, "Inserted " + nrOfImportedAnnouncements.ToString() + " announcements / AnnouncementRequest.Saro"));
            return true;
        }

        /// <summary>
        /// The area value must equal the "area" column of some area row exactly, with case and
        /// spaces counting; no rows means false. Example: lan "01", kommun "80", forsamling ""
        /// gives "0180", which needs an area row holding exactly "0180".
        /// </summary>
        internal bool SameArea(System.Data.DataSet ds, string area) {
            foreach (DataRow dr in ds.Tables["AnnouncementArea"].Rows) {
                if (area == dr["area"].ToString()) {
                    return true;
                }
            }
            return false;
        }

        public OPUS.Data.Main.dsAnnouncement GetAnnouncement(OPUS.Data.Main.dsAnnouncementSettings ds, int company_ID) {
            return new OPUS.Data.Main.dsAnnouncement();
        }

        /// <summary>
        /// Joins path and name with exactly one backslash. File.Delete raises no error when the
        /// file does not exist.
        /// </summary>
        private void DeleteParamFile(string path, string fileName) {
            if (path.EndsWith("\\")) {
                File.Delete(path + fileName);
            } else {
                File.Delete(path + "\\" + fileName);
            }
        }

        /// <summary>
        /// Archives, then removes, the announcement file and its log in the CurrentDatabase
        /// subfolder. s_date is a 14-digit stamp (year, month, day, hour, minute, second) placed in
        /// front of each copy's name. Both copies are made before either delete, and each failure
        /// is rethrown, so a failed copy leaves the originals in place. File.Copy does not
        /// overwrite, so a second run within the same second fails at the first copy.
        /// </summary>
        public void DeleteAnnouncementFiles() {
            System.Diagnostics.EventLog eventLog = null;
            string s_date = DateTime.Now.Year.ToString("0000") + DateTime.Now.Month.ToString("00") + DateTime.Now.Day.ToString("00") +
             DateTime.Now.Hour.ToString("00") + DateTime.Now.Minute.ToString("00") + DateTime.Now.Second.ToString("00");

            // The two branches differ only in adding the backslash between AnnouncementPath and
            // CurrentDatabase.
            if (AnnouncementPath.EndsWith("\\")) {
                try {
                    File.Copy(AnnouncementPath + CurrentDatabase + "\\" + AnnouncementFile, AnnouncementPath + CurrentDatabase + "\\" + s_date + AnnouncementFile);
                } catch (Exception e) {
                    if (eventLog != null) eventLog.WriteEntry("Error in: DeleteAnnouncementFiles\n\nSystem error:" + e.Message + "\n\nAnnouncement: Copy from " + AnnouncementPath + CurrentDatabase + "\\" + AnnouncementFile + "to " + AnnouncementPath + CurrentDatabase + "\\" + s_date + AnnouncementFile, EventLogEntryType.Error, 9031);
                    throw e;
                }
                try {
                    File.Copy(AnnouncementPath + CurrentDatabase + "\\" + AnnouncementLogFile, AnnouncementPath + CurrentDatabase + "\\" + s_date + AnnouncementLogFile);
                } catch (Exception e) {
                    if (eventLog != null) eventLog.WriteEntry("Error in: DeleteAnnouncementFiles\n\nSystem error:" + e.Message + "\n\nAnnouncement: Copy from " + AnnouncementPath + CurrentDatabase + "\\" + AnnouncementLogFile + "to " + AnnouncementPath + CurrentDatabase + "\\" + s_date + AnnouncementLogFile, EventLogEntryType.Error, 9032);
                    throw e;
                }
                try {
                    File.Delete(AnnouncementPath + CurrentDatabase + "\\" + AnnouncementFile);
                } catch (Exception e) {
                    if (eventLog != null) eventLog.WriteEntry("Error in: DeleteAnnouncementFiles\n\nSystem error:" + e.Message + "\n\nAnnouncement: Delete file " + AnnouncementPath + CurrentDatabase + "\\" + AnnouncementFile, EventLogEntryType.Error, 9033);
                    throw e;
                }
                try {
                    File.Delete(AnnouncementPath + CurrentDatabase + "\\" + AnnouncementLogFile);
                } catch (Exception e) {
                    if (eventLog != null) eventLog.WriteEntry("Error in: DeleteAnnouncementFiles\n\nSystem error:" + e.Message + "\n\nAnnouncement: Delete file " + AnnouncementPath + CurrentDatabase + "\\" + AnnouncementLogFile, EventLogEntryType.Error, 9034);
                    throw e;
                }
            } else {
                // Same four steps as above, with a separator inserted because AnnouncementPath
                // lacks a trailing backslash.
                try {
                    File.Copy(AnnouncementPath + "\\" + CurrentDatabase + "\\" + AnnouncementFile, AnnouncementPath + "\\" + CurrentDatabase + "\\" + s_date + AnnouncementFile);
                } catch (Exception e) {
                    if (eventLog != null) eventLog.WriteEntry("Error in: DeleteAnnouncementFiles\n\nSystem error:" + e.Message + "\n\nAnnouncement: Copy from " + AnnouncementPath + "\\" + CurrentDatabase + "\\" + AnnouncementFile + "to " + AnnouncementPath + "\\" + CurrentDatabase + "\\" + s_date + AnnouncementFile, EventLogEntryType.Error, 9035);
                    throw e;
                }
                try {
                    File.Copy(AnnouncementPath + "\\" + CurrentDatabase + "\\" + AnnouncementLogFile, AnnouncementPath + "\\" + CurrentDatabase + "\\" + s_date + AnnouncementLogFile);
                } catch (Exception e) {
                    if (eventLog != null) eventLog.WriteEntry("Error in: DeleteAnnouncementFiles\n\nSystem error:" + e.Message + "\n\nAnnouncement: Copy from " + AnnouncementPath + "\\" + CurrentDatabase + "\\" + AnnouncementLogFile + "to " + AnnouncementPath + "\\" + CurrentDatabase + "\\" + s_date + AnnouncementLogFile, EventLogEntryType.Error, 9036);
                    throw e;
                }
                try {
                    File.Delete(AnnouncementPath + "\\" + CurrentDatabase + "\\" + AnnouncementFile);
                } catch (Exception e) {
                    if (eventLog != null) eventLog.WriteEntry("Error in: DeleteAnnouncementFiles\n\nSystem error:" + e.Message + "\n\nAnnouncement: Delete file " + AnnouncementPath + "\\" + CurrentDatabase + "\\" + AnnouncementFile, EventLogEntryType.Error, 9037);
                    throw e;
                }
                try {
                    File.Delete(AnnouncementPath + "\\" + CurrentDatabase + "\\" + AnnouncementLogFile);
                } catch (Exception e) {
                    if (eventLog != null) eventLog.WriteEntry("Error in: DeleteAnnouncementFiles\n\nSystem error:" + e.Message + "\n\nAnnouncement: Delete file " + AnnouncementPath + "\\" + CurrentDatabase + "\\" + AnnouncementLogFile, EventLogEntryType.Error, 9038);
                    throw e;
                }
            }
        }

        /// <summary>
        /// Creates or overwrites the parameter file as AnnouncementPath + AnnouncementParamFile,
        /// with nothing inserted between them. It writes key=value lines: the host, the data and
        /// log paths in the folder layout that DeleteAnnouncementFiles archives, the user lines and
        /// the program name. An id_a2 line follows when MasterID is not empty. Last comes one area
        /// line whose key depends on areaType, and any other areaType writes no area line.
        /// </summary>
        private void WriteParamFile(string areas, short areaType) {
            StreamWriter sw = File.CreateText(AnnouncementPath + AnnouncementParamFile);
            sw.WriteLine("x_host=http://population-register.example/mastercgi/masterfolke.exe");
            sw.WriteLine("x_file=" + AnnouncementPath + CurrentDatabase + "\\" + AnnouncementFile);
            sw.WriteLine("x_log=" + AnnouncementPath + CurrentDatabase + "\\" + AnnouncementLogFile);
            sw.WriteLine("user_id=<USER_ID>");
            sw.WriteLine("user_psw=<PASSWORD>");
            sw.WriteLine("user_profile=<USER_PROFILE>");
            sw.WriteLine("prog=rsvny");
            if (this.MasterID != "") {
                sw.WriteLine("id_a2=ah=##" + this.MasterID);
            }
            switch (areaType) {
                case (short)SearchType.County:
                    sw.WriteLine("id_XM=ah=" + areas);
                    break;
                case (short)SearchType.ZipCode:
                    sw.WriteLine("id_XZ=ah=" + areas);
                    break;
                case (short)SearchType.KeyCode:
                    sw.WriteLine("ID_TAND_FIX_KOD=ah=" + areas);
                    break;
            }

            // Closing the writer flushes the buffered lines to disk.
            sw.Close();
        }

        /// <summary>
        /// Clears every buffer field, including the reason. dateChanged and the customer id are
        /// locals of the import loop and are not affected.
        /// </summary>
        private void ResetVariables() {
            _announcementDateString = "";
            _announcementType = "";
            _termCode = "";
            _personalNo = "";
            _oldPersonalNo = "";
            _firstName = "";
            _lastName = "";
            _address1 = "";
            _address1_2 = "";
            _address2 = "";
            _postalCode = "";
            _city = "";
            _lan = "";
            _kommun = "";
            _forsamling = "";
            _keyCode = "";
            _clinikCode = "";
            _reason = 0;
            _unregisterType = "";
        }

        /// <summary>
        /// Returns true when the folder already exists or was created, and false when creation
        /// throws.
        /// </summary>
        private bool CreateFolder(string folderName) {
            if (Directory.Exists(folderName)) {
                return true;
            }
            try {
                Directory.CreateDirectory(folderName);
            } catch {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Each IndexOf(...) == 0 test means the type starts with that code. The tests run in order
        /// and a later match overwrites an earlier one; a type matching none, or an empty one,
        /// gives 0. Example: "21H" matches only its own test, because "1H" is found at index 1, not
        /// 0, so the reason is Death.
        /// </summary>
        private short GetReason(string announcementType) {
            int startIndex = 0;
            string where = announcementType;
            int len = where.Length;
            int count = len - startIndex;

            short reason = 0;

            if (where.IndexOf("1H", startIndex, count) == 0) {
                reason = (int)AnnouncementReason.ChangingCity;
            }
            if (where.IndexOf("21H", startIndex, count) == 0) {
                reason = (int)AnnouncementReason.Death;
            }
            if (where.IndexOf("25H", startIndex, count) == 0) {
                reason = (int)AnnouncementReason.Death;
            }
            if (where.IndexOf("29H", startIndex, count) == 0) {
                reason = (int)AnnouncementReason.Death;
            }
            if (where.IndexOf("6H", startIndex, count) == 0) {
                reason = (int)AnnouncementReason.NameChange;
            }
            if (where.IndexOf("41H", startIndex, count) == 0) {
                reason = (int)AnnouncementReason.NameChange;
            }
            if (where.IndexOf("66H", startIndex, count) == 0) {
                reason = (int)AnnouncementReason.Close;
            }
            if (where.IndexOf("75H", startIndex, count) == 0) {
                reason = (int)AnnouncementReason.AdressChangeOutsideM;
            }
            return reason;
        }
    }
}
