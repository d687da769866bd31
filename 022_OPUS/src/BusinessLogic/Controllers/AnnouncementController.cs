/*
 * Exchanges personal-number data with the Navet web service and turns its announcement records
 * into rows of a dsAnnouncement set. For outbound data, GenerateNavetInFile builds a tagged text
 * file that lists the personal number of every patient. CreateInFile writes that file to disk, and
 * SendInFileToNavet sends it to the service. For inbound data, HandleFile reads a downloaded file
 * line by line through ParseNavetLine, and HandleSearchUpdate takes a single announcement; both
 * load the business's announcement settings, filter and classify the entries in
 * AnnouncementListToDataset, insert the rows, then reload announcements and call
 * UpdateAutoAnnouncements. All instances share one static Navet service wrapper that the
 * constructor creates lazily, so after a reset an instance must be constructed again before any
 * method that uses the service is called.
 */
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Wrappers;
using OPUS.DataAccess;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Main;
using OPUS.Main;
using OPUS.Data.Main;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using System.Windows.Forms;
using System.Diagnostics;
using Rallavik.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// This class is responsible for handling all logic regarding big announcement flow to see if patients have moved or have died.
    /// </summary>
    /// 
    public class AnnouncementController
    {
        /// <summary>
        /// Static, so one logger is shared by every instance and by the static parsing helpers.
        /// </summary>
        private static readonly ServiceLogger<AnnouncementController> _logger = new ServiceLogger<AnnouncementController>();

        /// <summary>
        /// Shared by all instances. It is null until the first constructor call and again after
        /// ResetNavetWebService, and every method that calls into it needs it to be set at that
        /// moment.
        /// </summary>
        private static NavetWebServiceWrapper _navetWebService;

        /// <summary>
        /// Constructor.
        /// </summary>
        public AnnouncementController()
        {
            // The controller is created on every construction, although it is only used when the
            // shared service does not exist yet.
            ExternalServicesController controller = new ExternalServicesController();

            // Only the first construction, or the first one after a reset, builds the service.
            // Later instances reuse it, so any state the wrapper keeps is shared with them.
            if (_navetWebService == null)
            {
                _logger.Info("Creating instance of Navet webservice...");

                _navetWebService = controller.GetNavetServiceInstance();

                _logger.Info("Navet webservice instance created successfully.");
            }
        }

        /// <summary>
        /// Gets a <see cref="Announcement"/> by personal number from Navet service.
        /// </summary>
        /// <param name="personalNo">The personal number to search for.</param>
        /// <returns>An <see cref="Announcement"/> based on personal number.</returns>
        public Announcement GetAnnouncementByPersonalNo(string personalNo)
        {
            // Delegates to the shared service with the Navet data format.
            // AnnouncementListToDataset also calls this to find guardians that are not in the
            // local patient data.
            return _navetWebService.GetAnnouncementByPersonalNo(personalNo, DataFormat.Navet);
        }

        /// <summary>
        /// Resets the Navet webservice instance.
        /// </summary>
        public void ResetNavetWebService()
        {
            // Only clears the shared field. The next constructor call recreates it, and a
            // service-backed method called before then dereferences null.
            _navetWebService = null;
        }

        /// <summary>
        /// Searches for announcements in Navet based on last name and middle name search criteria.
        /// </summary>
        /// <param name="lastAndMiddleName">Last name and middle name to search for.</param>
        /// <returns>List of <see cref="Announcement"/>, or an empty list of <see cref="Announcement"/> if no persons were found.</returns>
        public List<Announcement> SearchPersonOnLastAndMiddleName(string lastAndMiddleName)
        {
            // The search call takes an array of values, so the single criterion is wrapped in a
            // one-element array.
            string[] searchValues = { lastAndMiddleName };

            return _navetWebService.SearchAnnouncments(SearchCritera.LastAndMiddleName, searchValues, DataFormat.Navet);
        }

        /// <summary>
        /// Loads business settings.
        /// </summary>
        /// <param name="businessId">The business id.</param>
        public void LoadBusinessSettings(int businessId)
        {
            // Applies to the shared wrapper, which every instance of this controller uses.
            _navetWebService.SetCertificate(businessId);
        }

        /// <summary>
        /// Parses a line read from Navet download file. The parsed values is set in the Announcement.
        /// </summary>
        /// <param name="announcement">The announcement to fill.</param>
        /// <param name="line">The line.</param>
        /// <returns><c>true</c> if the rows has been added to the announcement, <c>false</c> otherwise.</returns>
        public static bool ParseNavetLine(Announcement announcement, string line)
        {
            // Sanity check.
            if (String.IsNullOrEmpty(line))
            {
                // A null or empty line changes nothing and never ends a record.
                return false;
            }

            // Stays false for every line except the record terminator, so the caller keeps filling
            // the same Announcement across many calls until a record completes.
            var returnVar = false;

            // The date value starts one character after the 14-character tag, which skips the
            // separator. The same line then also reaches the term-code switch below, where its
            // first 10 characters match no case.
            if (line.Length > 14 && line.Substring(0, 14) == "#DATUM_ÄNDRING")
            {
                announcement.AnnouncmentDateString = line.Substring(15);
            }

            // A line of 10 or more characters starts with a 10-character term code (tag plus
            // trailing space), and the value is everything after it. A line of exactly 10
            // characters gives an empty value.
            if (line.Length > 9)
            {
                // Every qualifying line overwrites TermCode, so after a record ends it holds the
                // code of the last line read rather than any particular tag.
                announcement.TermCode = line.Substring(0, 10);
                // A code that matches no case is ignored, so unknown tags in the file are skipped
                // without error.
                switch (announcement.TermCode)
                {
                    case "#UP 01001 ":
                        announcement.PersonalNo = line.Substring(10);
                        break;

                    case "#UP 01002 ":
                        // Fills the number only while PersonalNo is still the empty string, so a
                        // 01001 line seen earlier in the same record takes precedence.
                        if (announcement.PersonalNo == "")
                        {
                            announcement.PersonalNo = line.Substring(10);
                        }
                        break;

                    // Sets the reason without storing a type. The check in the 01004 case keeps it
                    // from being overwritten only when this line comes before the 01004 line in
                    // the record.
                    case "#UP 01003 ":
                        // Dödsfall
                        announcement.Reason = 2048;
                        break;

                    case "#UP 01004 ":
                        // Maps the type text to a numeric reason through GetReason. For example, a
                        // type starting with 21H gives 2 and an unrecognised type gives 0.
                        if (announcement.Reason != 2048)
                        {
                            announcement.AnnouncementType = line.Substring(10);
                            announcement.Reason = GetReason(announcement.AnnouncementType);
                        }
                        break;

                    case "#UP 01005 ":
                        // The old number is kept only when the record's reason is already 1, which
                        // needs a 01004 line with a type starting 1H earlier in the same record.
                        // OldPersonalNo then steers the patient lookup in
                        // AnnouncementListToDataset.
                        if (announcement.Reason == 1)
                        {
                            announcement.OldPersonalNo = line.Substring(10);
                        }
                        break;

                    case "#UP 01006 ":
                        // AnnouncementListToDataset tests this against the value AV to drop or
                        // keep the entry.
                        announcement.UnregisterType = line.Substring(10);
                        break;

                    case "#UP 01012 ":
                        announcement.FirstName = line.Substring(10);
                        break;

                    case "#UP 01014 ":
                        announcement.LastName = line.Substring(10);
                        break;

                    case "#UP 01022 ":
                        announcement.Lan = line.Substring(10);
                        break;

                    case "#UP 01023 ":
                        announcement.Kommun = line.Substring(10);
                        break;

                    case "#UP 01024 ":
                        announcement.Forsamling = line.Substring(10);
                        break;

                    case "#UP 01031 ":
                        announcement.Address1 = line.Substring(10);
                        break;

                    case "#UP 01032 ":
                        announcement.Address1_2 = line.Substring(10);
                        break;

                    case "#UP 01033 ":
                        // Joins the 01032 value read so far, so 01032 must come first. With
                        // Address1_2 'B' and this value 'A' the result is 'A B'. This fills
                        // Address1 while it is still empty; otherwise the value goes to Address2.
                        if (announcement.Address1 == "")
                        {
                            announcement.Address1 = line.Substring(10);
                            announcement.Address1 = announcement.Address1 + " " + announcement.Address1_2;
                        }
                        else
                        {
                            announcement.Address2 = line.Substring(10);
                            announcement.Address2 = announcement.Address2 + " " + announcement.Address1_2;
                        }
                        break;

                    case "#UP 01034 ":
                        announcement.PostalCode = line.Substring(10);
                        break;

                    case "#UP 01035 ":
                        announcement.City = line.Substring(10);
                        break;

                    case "#UP 09050 ":
                        announcement.KeyCode = line.Substring(10);
                        break;

                    case "#UP 09536 ":
                        announcement.ClinikCode = line.Substring(10);
                        break;

                    // Used later to look up the guardian, either locally or through Navet, for
                    // people under 20.
                    case "#UP 02001 ":
                        announcement.GuardianPersonalNo = line.Substring(10);
                        break;

                    // #POST_SLUT is exactly 10 characters, so it matches the term code directly.
                    // It is the only case that makes the method return true.
                    case "#POST_SLUT":
                        // Nu är posten inläst och bearbetad.
                        returnVar = true;
                        break;
                }
            }

            return returnVar;
        }

        /// <summary>
        /// Creates a Navet inbound file with the personal numbers of all patients and saves it to the given path.
        /// </summary>
        public void CreateInFile(string path, string orderID, string runWhenOK, string runWhenFailed)
        {
            // Any failure while generating or writing the file is logged and not rethrown. The
            // runWhenFailed command is the caller's only other sign of it.
            try
            {
                _logger.Info("Generating file...");
                // A path that ends in a directory separator has an empty file name, so
                // 'datafil.txt' is appended to the folder path. The file name also goes into the
                // #NAMN_INFIL header of the generated text.
                var filename = Path.GetFileName(path);
                if (filename == "")
                {
                    filename = "datafil.txt";
                    path = path + filename;
                }
                // Passing the order id through means an empty value makes GenerateNavetInFile
                // fetch one from the service, or throw if none exists.
                string infil = GenerateNavetInFile(filename,orderID);
                //save to file
                _logger.Info("Saving file to disc...");
                // Writes with Encoding.Default, which is the same encoding HandleFile uses to
                // read, so tags with non-ASCII characters agree on one machine.
                File.WriteAllText(path, infil, Encoding.Default);

                // The success command runs only after the write has returned. ExecuteCommandSync
                // swallows its own errors, so a failing success command does not trigger
                // runWhenFailed.
                if (runWhenOK != "")
                {
                    ExecuteCommandSync(runWhenOK);
                }

                _logger.Info("File saved successfully.");
                _logger.Info("Finished.");
            }
            catch (Exception ex)
            {
                _logger.Info("Error:" + ex.ToString()); ;
                // Reached when GenerateNavetInFile throws, for example because no order id is
                // found, or when writing the file throws.
                if (runWhenFailed != "")
                {
                    ExecuteCommandSync(runWhenFailed);
                }
            }
        }

        /// <summary>
        /// Generates an in-file and sends it to Navet.
        /// </summary>
        public void SendInFileToNavet()
        {
            _logger.Info("Starting send of infil to Navet webservice...");

            _logger.Info("Generating file...");
            // No arguments are passed, so the default file name is used and the order id is
            // fetched from the service.
            string infil = GenerateNavetInFile();

            _logger.Info("Sending file to Navet webservice...");
            // The whole file content is sent as one string, so it is held in memory in full.
            _navetWebService.SendInFileToNavet(infil);

            _logger.Info("File sent to Navet successfully.");
            _logger.Info("Finished.");
        }

        /// <summary>
        /// Builds the complete in-file text with CRLF line endings. It has an #INFO block (file
        /// type, order id, order type and file name), a #DATA block with one #PNR line per patient,
        /// and an #AVST block with the row count.
        /// </summary>
        public string GenerateNavetInFile(string filename = "datafil.txt", string orderID = "")
        {
            var ds = new DataSet();

            // Get personal nbr from database
            ds = new PatientFetcher().GetAllPatientsPersonalNo();

            var infil = string.Empty;
            // An empty orderID argument means the id stored for the service is used. A
            // caller-supplied id skips that lookup.
            if (orderID == "")
            {
                orderID = _navetWebService.GetOrderID(false);
            }


            // Checked after the lookup, so the exception occurs only when neither the caller nor
            // the service provides an id, and no file text is produced.
            if (orderID == "")
            {
                _logger.Error("The OrderID is empty");
                throw new Exception("No OrderID is defined in the database for the Navet service.");
            }

            infil = "#INFO_START" + "\r\n";
            infil = infil + "#FILTYP INDATAFIL" + "\r\n";
            infil = infil + "#BESTÄLLNINGSID " + orderID + "\r\n";
            infil = infil + "#BESTÄLLNINGSTYP TOTALPOST" + "\r\n";
            infil = infil + "#NAMN_INFIL " + filename + "\r\n";
            infil = infil + "#INFO_SLUT" + "\r\n";
            infil = infil + "#DATA_START" + "\r\n";
            for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
            {
                // Hyphens are stripped from the displayed number, so 'YYYYMMDD-NNNN' becomes
                // 'YYYYMMDDNNNN'. The first table of the fetched set must have a
                // DisplayedPersonalNo column.
                infil = infil + "#PNR " + ds.Tables[0].Rows[i]["DisplayedPersonalNo"].ToString().Replace("-", "") + "\r\n";
            }
            infil = infil + "#DATA_SLUT" + "\r\n";
            infil = infil + "#AVST_START" + "\r\n";
            // The count is the number of fetched rows, zero-padded to eight digits; for example,
            // 1234 becomes 00001234.
            infil = infil + "#ANTAL_POSTER " + NumberOfPersonalNoStringBuilder(ds.Tables[0].Rows.Count.ToString()) + "\r\n"; 
            infil = infil + "#AVST_SLUT" + "\r\n";
            infil = infil + "#FIL_SLUT" + "\r\n";

            _logger.Info("Generated file contains " + ds.Tables[0].Rows.Count + " personal numbers.");

            return infil;
        }

        /// <summary>
        /// Handles the search update.
        /// </summary>
        /// <param name="announcement">The announcement.</param>
        /// <param name="BusID">The bus id.</param>
        /// <param name="EmpID">The emp id.</param>
        /// <param name="userId">The user id.</param>
        public void HandleSearchUpdate(Announcement announcement, int BusID, int EmpID, int userId)
        {
            // Both stay 0 when the matching settings table has no rows. Unlike HandleFile, this
            // method continues with those defaults instead of stopping.
            Int16 _areaType = 0;
            int _updateTypes = 0;

            var rows = new List<Announcement>();
            // The single announcement is wrapped in a list so it goes through the same conversion
            // as entries read from a file.
            rows.Add(announcement);

            var announcmentFetcher = new AnnouncementFetcher();

            // Get all settings for announcements
            var ds = announcmentFetcher.GetAnnouncementSettings(BusID);
            // Only the first row of each settings table is read, and the DataSet must contain
            // tables named AnnouncementSetting and AnnouncementArea.
            if (ds.Tables["AnnouncementSetting"].Rows.Count > 0)
            {
                _updateTypes = int.Parse(ds.Tables["AnnouncementSetting"].Rows[0]["UpdateTypes"].ToString());
                _logger.Info("Setting is: " + _updateTypes.ToString());
            }
            if (ds.Tables["AnnouncementArea"].Rows.Count > 0)
            {
                _areaType = Int16.Parse(ds.Tables["AnnouncementArea"].Rows[0]["AreaType"].ToString());
                _logger.Info("Setting is: " + _areaType.ToString());
            }

            // Create the in-memory DataSet object to be used for testing
            var _dsAnnouncement = new dsAnnouncement();

            // ForceInsert is true, so the entry is kept even with reason 0 or no matching patient.
            // It gets reason 16 when no patient is found, and its main row gets ProcessType 1. The
            // AV and pre-1900 checks still apply.
            AnnouncementListToDataset(announcmentFetcher, _areaType, _updateTypes, BusID, ds, _dsAnnouncement, rows, true);

            // upload inmemory dataset to database
            announcmentFetcher.InsertAnnouncement(_dsAnnouncement, userId);

            // Reloads from the database instead of reusing the set just inserted, so the automatic
            // update works on whatever GetAnnouncement(true, 0) returns, not only on the rows
            // built here.
            _dsAnnouncement = announcmentFetcher.GetAnnouncement(true, 0);

            // A new, unshown ProgressBar is passed, and the caller's EmpID and userId are
            // forwarded.
            announcmentFetcher.UpdateAutoAnnouncements(_dsAnnouncement, new System.Windows.Forms.ProgressBar(), AnnouncementRequest.KI, EmpID, userId);
        }

        /// <summary>
        /// Handles a downloaded Navet file with announcements, parses and saves them to database.
        /// </summary>
        /// <param name="path">The file path.</param>
        /// <param name="announcementType">Type of the announcement.</param>
        /// <param name="userId">The user id.</param>
        /// <param name="announcmentFetcher">The fetcher to use, or <c>null</c> to create a new one.</param>
        /// <returns><c>false</c> if the announcement settings are missing, <c>true</c> otherwise.</returns>
        public bool HandleFile(string path, AnnouncementType announcementType, int userId, AnnouncementFetcher announcmentFetcher = null)
        {
            // success is never set to false, so the method returns false only from the two
            // missing-settings checks below.
            var success = true;
            Int16 _areaType = 0;
            int _updateTypes = 0;
            // _BusID never changes, so settings are read for business id 0 and every queued row
            // gets Company_id 0.
            var _BusID = 0;
            
            // The file is checked before any database call, so a missing file throws
            // FileNotFoundException before any settings are read.
            if (!File.Exists(path))
            {
                throw new FileNotFoundException("File not found: " + path);
            }

            _logger.Debug("Getting settings...");

            // Lets a caller supply its own fetcher; otherwise a new one is created, and every
            // later database call in this run uses it.
            if (announcmentFetcher == null)
            {
                announcmentFetcher = new AnnouncementFetcher();
            }

            // Get all settings for announcements
            var ds = announcmentFetcher.GetAnnouncementSettings(_BusID);

            var _dsAnnouncement = new dsAnnouncement();
            _logger.Info("Getting announcementsetting...");
            // A missing settings row ends the method with false before the file is opened.
            if (ds.Tables["AnnouncementSetting"].Rows.Count > 0)
            {
                _updateTypes = int.Parse(ds.Tables["AnnouncementSetting"].Rows[0]["UpdateTypes"].ToString());
                _logger.Info("Setting is: " + _updateTypes.ToString());
            }
            else
            {
                return false;
            }
            _logger.Debug("Getting announcementarea...");
            if (ds.Tables["AnnouncementArea"].Rows.Count > 0)
            {
                _areaType = Int16.Parse(ds.Tables["AnnouncementArea"].Rows[0]["AreaType"].ToString());
                _logger.Info("Setting is: " + _areaType.ToString());
            }
            else
            {
                return false;
            }

            _logger.Info("Looking for new entries...");
            var rows = new List<Announcement>();
            try
            {
                // Reads with Encoding.Default, the same encoding CreateInFile writes with, so a
                // tag such as #DATUM_ÄNDRING only matches when the file uses that encoding.
                var encoding = Encoding.Default;
                using (var streamReader = new StreamReader(path, encoding))
                {
                    string line;
                    // One Announcement collects lines until ParseNavetLine reports the #POST_SLUT
                    // terminator; it is then stored and replaced. A final record without a
                    // terminator is therefore dropped.
                    var annoucement = new Announcement();
                    _logger.Debug("Adding lines from announcement file...");
                    var linesCount = 0;
                    while ((line = streamReader.ReadLine()) != null)
                    {
                        if (ParseNavetLine(annoucement, line))
                        {
                            rows.Add(annoucement);
                            annoucement = new Announcement();
                            // Counts complete records, not physical lines of the file.
                            linesCount++;
                        }
                    }
                    _logger.Debug("Added " + linesCount + " lines from announcement file.");
                }
            }
            catch (Exception e)
            {
                // Any read or parse failure is rethrown as ArgumentNullException with the original
                // message appended to its text, so no rows from the file are saved.
                throw new ArgumentNullException("An error occured when trying to parse announcements from navet file." + e.Message);
            }
           
            _logger.Info("Found " + rows.Count + " new entries.");

            _logger.Info("Processing logic for new entries...");
            // ForceInsert is false here, so entries with reason 0, and unmatched people who fail
            // the area or age rules, are dropped.
            AnnouncementListToDataset(announcmentFetcher, _areaType, _updateTypes, _BusID, ds, _dsAnnouncement, rows);

            _logger.Info("Inserting new entries into database...");
            _logger.Info("Number of entries to insert: " + _dsAnnouncement.Announcement.Rows.Count.ToString());
            // upload inmemory dataset to database
            announcmentFetcher.InsertAnnouncement(_dsAnnouncement, userId);

            _logger.Info("Insert successfull.");
            _logger.Info("Updating auto-announcements in database...");
            // The reload replaces the set just inserted, so the automatic update runs on what
            // GetAnnouncement(true, 0) returns.
            _dsAnnouncement = announcmentFetcher.GetAnnouncement(true, 0);

            // Passes the literal values 1 and 1 as the last two arguments instead of userId and an
            // employee id, which differs from HandleSearchUpdate.
            announcmentFetcher.UpdateAutoAnnouncements(_dsAnnouncement, new ProgressBar(), AnnouncementRequest.KI, 1, 1);

            _logger.Info("Auto-announcements updated successfully...");
            _logger.Info("Finished.");
            return success;
        }

        /// <summary>
        /// Turns each parsed announcement into zero or more rows of _dsAnnouncement. These are an
        /// optional reason-256 row when a young person's guardian differs from the stored one, the
        /// main row, and one reason-256 row for each ward listed under a matched patient. Entries
        /// are filtered and reclassified before any row is built. An exception skips the rest of
        /// that entry but leaves rows already queued for it. ForceInsert bypasses the reason-0 and
        /// area filters and forces the main row's ProcessType to 1.
        /// </summary>
        private void AnnouncementListToDataset(AnnouncementFetcher announcmentFetcher, Int16 _areaType, int _updateTypes, int company_ID, DataSet ds, dsAnnouncement _dsAnnouncement, List<Announcement> announcementList, Boolean ForceInsert = false)
        {
            dsAnnouncement.AnnouncementRow _announcementRow;
            foreach (var _announcement in announcementList)
            {
                try
                {
                    #region Reason
                    
                    // Reason 5 is stored as 32 and its address is cleared, so later steps and the
                    // saved row never see 5.
                    if (_announcement.Reason == 5)// Familj
                    {
                        _announcement.Reason = 32;
                        _announcement.Address1 = "";
                        _announcement.Address2 = "";
                        _announcement.PostalCode = "";
                        _announcement.City = "";
                    }
                    // The address is cleared for reason 2048, but the entry keeps going through
                    // the steps below.
                    if (_announcement.Reason == 2048)// Dödsfall
                    {
                        _announcement.Address1 = "";
                        _announcement.Address2 = "";
                        _announcement.PostalCode = "";
                        _announcement.City = "";
                    }

                    // An AV unregister type drops every entry except reason 8, including entries
                    // whose reason is still 0, before any database lookup.
                    if (_announcement.Reason != 8 && _announcement.UnregisterType == "AV") //  Tvärtom mot Navets egen rekommendation.
                        continue;
                    #endregion

                    // The first four characters must be a numeric year. A short or non-numeric
                    // number throws, and the catch at the end logs the error and skips the entry.
                    int year = Convert.ToInt32(_announcement.PersonalNo.Substring(0, 4));
                    // Entries whose year prefix is before 1900 are dropped.
                    if (year < 1900) continue;

                    #region UnregisterType
                    if (_announcement.Reason == 0)
                    {
                        if (_announcement.UnregisterType == "AV")// "AVFÖRANDE" = "NEJ"? SKA INTE ANNONSERAS?
                        {
                            _announcement.Reason = 8;
                        }
                        if (_announcement.UnregisterType == "")
                        {
                            _announcement.Reason = 0;
                        }
                    }
                    #endregion
                    // Without ForceInsert, an entry whose reason is still 0 is dropped, for
                    // example when GetReason found no known type and there was no 01003 line.
                    if (_announcement.Reason == 0 && !ForceInsert)
                    {
                        continue;
                    }
                    DataSet patientInfo;
                    int _patientId=0;
                    #region No patientID
                    // When the record carried an old personal number, which happens only for
                    // reason 1, the patient is looked up by that number instead of the new one.
                    if (_announcement.OldPersonalNo == "") 
                    {
                        patientInfo = announcmentFetcher.GetPatientByPersonalNr(_announcement.PersonalNo);
                        // A patient id is taken only when exactly one patient matches. Zero or
                        // several matches leave it at 0, which the next block treats as an unknown
                        // person.
                        if (patientInfo.Tables["Patient"].Rows.Count == 1) _patientId = (int)patientInfo.Tables[0].Rows[0]["ActorID"];
                    }
                    else
                    {
                        patientInfo = announcmentFetcher.GetPatientByPersonalNr(_announcement.OldPersonalNo);
                        if (patientInfo.Tables[0].Rows.Count == 1) _patientId = (int)patientInfo.Tables[0].Rows[0]["ActorID"];
                    }
                    // For an unknown person in a normal run, the entry is kept only if it is
                    // inside the configured area, is not reason 8, and the person is under 20 by
                    // birth year; such entries become reason 16. An _areaType other than 1, 2 or 3
                    // applies no area filter.
                    if (_patientId == 0 && !ForceInsert)
                    {
                        switch (_areaType)
                        {
                            case 1:
                                // Area type 1 joins the Lan, Kommun and Forsamling codes and
                                // compares the result with the area column of each
                                // AnnouncementArea row. Types 2 and 3 use the postal code and the
                                // clinic code instead.
                                if (!SameArea(ds, _announcement.Lan + _announcement.Kommun + _announcement.Forsamling))
                                    continue;
                                break;
                            case 2:
                                if (!SameArea(ds, _announcement.PostalCode))
                                    continue;
                                break;
                            case 3:
                                if (!SameArea(ds, _announcement.ClinikCode))
                                    continue;
                                break;
                        }
                        if (_announcement.Reason == 8) continue;
                        int currentYear = DateTime.Now.Year;
                        year = Convert.ToInt32(_announcement.PersonalNo.Substring(0, 4));
                        // Only years are compared. Someone born 19 calendar years before the
                        // current year passes and someone born 20 years before does not,
                        // regardless of birthday.
                        if (currentYear - year < 20)
                        {
                            // Stops two reason-16 rows for the same number within one batch by
                            // searching the rows already queued in this set.
                            if (_dsAnnouncement.Tables[0].Select("PersonalNo = " + _announcement.PersonalNo + " AND Reason1 = 16").Length > 0)
                            {
                                continue;
                            }

                            _announcement.Reason = 16; // Make an entance-announcement
                        }
                        else
                            continue;
                    }
                    else if (_patientId == 0 & ForceInsert)
                    {
                        // With ForceInsert, an unknown person always becomes reason 16, with no
                        // area or age check.
                        _announcement.Reason = 16;
                    }
                    #endregion
                    // Check for city/region from other clinic
                    if (_announcement.Reason == 4)
                    {
                        int currentYear = DateTime.Now.Year;
                        year = Convert.ToInt32(_announcement.PersonalNo.Substring(0, 4));
                        // A person under 20 with reason 4 whose new location is outside the
                        // configured area is reclassified as 32. Adults and moves within the area
                        // keep 4.
                        if (currentYear - year < 20)
                        {
                            switch (_areaType)
                            {
                                case 1:
                                    if (!SameArea(ds, _announcement.Lan + _announcement.Kommun + _announcement.Forsamling))
                                        _announcement.Reason = 32;
                                    break;
                                case 2:
                                    if (!SameArea(ds, _announcement.PostalCode))
                                        _announcement.Reason = 32;
                                    break;
                                case 3:
                                    if (!SameArea(ds, _announcement.ClinikCode))
                                        _announcement.Reason = 32;
                                    break;
                            }
                        }
                    }
                    // Get Guardian
                    DateTime currentTime = DateTime.Now;
                    int currentYear2 = currentTime.Year;
                    year = Convert.ToInt32(_announcement.PersonalNo.Substring(0, 4));
                    // Guardian details are filled in only for people under 20 by birth year;
                    // adults keep whatever guardian fields the announcement already had.
                    if (currentYear2 - year < 20)
                    {
                        DataSet gurdianDataSet;
                        if (_announcement.GuardianPersonalNo == "")
                        {
                            //create new dataset so the if statements below don't fail
                            gurdianDataSet = new DataSet();
                            // A set with one empty table makes the row-count check below fail, so
                            // control falls through to the Navet lookup, which then receives the
                            // empty guardian number.
                            gurdianDataSet.Tables.Add(new DataTable());
                        }
                        else
                        {
                            gurdianDataSet = announcmentFetcher.GetPatientByPersonalNr(_announcement.GuardianPersonalNo);
                        }
                        // A local patient record is used only when exactly one matches. Otherwise
                        // the guardian is fetched from Navet through the shared service.
                        if (gurdianDataSet.Tables[0].Rows.Count == 1)
                        {
                            _announcement.GuardianAddress = gurdianDataSet.Tables[0].Rows[0]["Address1"].ToString();
                            _announcement.GuardianAddress2 = gurdianDataSet.Tables[0].Rows[0]["Address2"].ToString();
                            _announcement.GuardianCity = gurdianDataSet.Tables[0].Rows[0]["City"].ToString();
                            _announcement.GuardianName = gurdianDataSet.Tables[0].Rows[0]["FirstName"].ToString() + " " + gurdianDataSet.Tables[0].Rows[0]["LastName"].ToString();
                            _announcement.GuardianPostalCode = gurdianDataSet.Tables[0].Rows[0]["PostalCode"].ToString();
                        }
                        else
                        {
                            var guardian = new Announcement();
                            guardian = GetAnnouncementByPersonalNo(_announcement.GuardianPersonalNo);
                            if (guardian != null)
                            {
                                _announcement.GuardianAddress = guardian.Address1;
                                _announcement.GuardianAddress2 = guardian.Address2;
                                _announcement.GuardianCity = guardian.City;
                                _announcement.GuardianName = guardian.FirstName + ' ' + guardian.LastName;
                                _announcement.GuardianPostalCode = guardian.PostalCode;
                            }
                            else
                            {
                                // GuardianAddress2 is not cleared here, so it keeps any earlier
                                // value.
                                _announcement.GuardianAddress = "";
                                _announcement.GuardianCity = "";
                                _announcement.GuardianName = "";
                                _announcement.GuardianPostalCode = "";
                            }
                        }
                        if (_announcement.GuardianName != "")// Create annoucement on the ward
                        {
                            // Looks up the person's own record by _patientId, which is 0 when no
                            // patient matched; only a single result is compared.
                            var viewWardInfo = announcmentFetcher.GetPatient(_patientId);
                            if (viewWardInfo.Tables[0].Rows.Count == 1)
                            {
                                // The comparison is exact and case-sensitive, so a stored name
                                // that differs only in case or spacing also counts as different
                                // and queues a reason-256 row.
                                if (viewWardInfo.Tables[0].Rows[0]["ForesattName1"].ToString() != _announcement.GuardianName)
                                {
                                    _announcementRow = (dsAnnouncement.AnnouncementRow)_dsAnnouncement.Announcement.NewRow();
                                    _announcementRow.AnnouncementID = 0;
                                    _announcementRow.Company_id = company_ID;
                                    _announcementRow.RegDate = DateTime.Now;
                                    if (_announcement.AnnouncmentDateString == "") _announcementRow.AnnouncementDate = DateTime.Now;
                                    else _announcementRow.AnnouncementDate = ConvertStringToDate(_announcement.AnnouncmentDateString);
                                    // This extra row uses the person's trimmed data and the
                                    // guardian details, and unlike the main row its names and
                                    // addresses are not cut to length.
                                    _announcementRow.Reason1 = 256;
                                    _announcementRow.ProcessResult = 0;
                                    _announcementRow.Customer_ID = _patientId;
                                    _announcementRow.BirthDate = ConvertStringToDate(_announcement.PersonalNo);
                                    _announcementRow.PersonalNo = _announcement.PersonalNo;
                                    _announcementRow.FirstName = _announcement.FirstName.Trim();
                                    _announcementRow.LastName = _announcement.LastName.Trim();
                                    _announcementRow.Address1 = _announcement.Address1.Trim();
                                    _announcementRow.Address2 = _announcement.Address2.Trim();
                                    _announcementRow.City = _announcement.City.Trim();
                                    _announcementRow.PostalCode = _announcement.PostalCode;
                                    _announcementRow.SearchCriteria1 = _announcement.Lan + _announcement.Kommun + _announcement.Forsamling;
                                    _announcementRow.SearchCriteria2 = _announcement.KeyCode;
                                    _announcementRow.SearchCriteria3 = _announcement.ClinikCode;
                                    _announcementRow.GuardianAddress = _announcement.GuardianAddress;
                                    _announcementRow.GuardianAddress2 = _announcement.GuardianAddress2;
                                    _announcementRow.GuardianCity = _announcement.GuardianCity;
                                    _announcementRow.GuardianName = _announcement.GuardianName;
                                    _announcementRow.GuardianPersonalNo = _announcement.GuardianPersonalNo;
                                    _announcementRow.GuardianPostalCode = _announcement.GuardianPostalCode;
                                    // ProcessType is 1 when every bit of the reason is enabled in
                                    // _updateTypes, and 2 otherwise. For example, with
                                    // _updateTypes 288 (256 + 32), reason 256 gives 288 & 256 =
                                    // 256, so 1, while reason 16 gives 0, so 2.
                                    if ((_updateTypes & _announcementRow.Reason1) == _announcementRow.Reason1)
                                        _announcementRow.ProcessType = 1;
                                    else
                                        _announcementRow.ProcessType = 2;

                                    _logger.Info("Queueing " + _announcement + " for save to database.");
                                    _dsAnnouncement.Announcement.Rows.Add(_announcementRow);
                                    _logger.Debug("Queued so far: " + _dsAnnouncement.Announcement.Rows.Count);
                                }
                            }
                        }
                    }
                    // create announcement
                    _announcementRow = (dsAnnouncement.AnnouncementRow)_dsAnnouncement.Announcement.NewRow();
                    // The main row is built for every entry that reaches this point, and
                    // Customer_ID is 0 for an unmatched person.
                    _announcementRow.AnnouncementID = 0;
                    _announcementRow.Company_id = company_ID;
                    _announcementRow.RegDate = DateTime.Now;
                    // An empty date string uses the current time. Otherwise ConvertStringToDate
                    // parses the value, and a bad value throws and skips the entry.
                    if (_announcement.AnnouncmentDateString == "") _announcementRow.AnnouncementDate = DateTime.Now;
                    else _announcementRow.AnnouncementDate = ConvertStringToDate(_announcement.AnnouncmentDateString);
                    _announcementRow.Reason1 = _announcement.Reason;
                    _announcementRow.ProcessResult = 0;
                    _announcementRow.Customer_ID = _patientId;
                    // The birth date comes from the first eight characters of the personal number.
                    _announcementRow.BirthDate = ConvertStringToDate(_announcement.PersonalNo);
                    _announcementRow.PersonalNo = _announcement.PersonalNo;
                    // Trimming changes the announcement itself, so the ward rows below and the
                    // logged text use the trimmed values.
                    _announcement.FirstName = _announcement.FirstName.Trim();
                    _announcement.LastName = _announcement.LastName.Trim();
                    _announcement.Address1 = _announcement.Address1.Trim();
                    _announcement.Address2 = _announcement.Address2.Trim();
                    _announcement.City = _announcement.City.Trim();

                    if (patientInfo.Tables[0].Rows.Count == 1) // Change the firstname from the logged in system as long as it's the same personal number
                    {
                        // The stored first name is kept when it appears anywhere inside the
                        // reported one and is longer than one character. For example, a reported
                        // 'ANNA MARIA' with a stored 'Anna' keeps 'Anna', while a one-letter
                        // stored name is never kept.
                        if (_announcement.FirstName.ToUpper().Contains(patientInfo.Tables[0].Rows[0]["FirstName"].ToString().ToUpper().Trim()) && patientInfo.Tables[0].Rows[0]["FirstName"].ToString().ToUpper().Trim().Length > 1)
                        {
                            _announcementRow.FirstName = patientInfo.Tables[0].Rows[0]["FirstName"].ToString();
                        }
                        else
                        {
                            // Reported first names longer than 50 characters are cut to 50.
                            if (_announcement.FirstName.Length > 50)
                            {
                                _announcementRow.FirstName = _announcement.FirstName.Substring(0, 50);
                            }
                            else
                            {
                                _announcementRow.FirstName = _announcement.FirstName;
                            }
                        }
                    }
                    else
                    {
                        if (_announcement.FirstName.Length > 50)
                        {
                            _announcementRow.FirstName = _announcement.FirstName.Substring(0, 50);
                        }
                        else
                        {
                            _announcementRow.FirstName = _announcement.FirstName;
                        }
                    }
                    
                    if (patientInfo.Tables[0].Rows.Count == 1) // Change the lastname from the logged in system as long as it's the same personal number
                    {
                        // Last names need a full case-insensitive match after trimming, unlike the
                        // substring test used for first names.
                        if (_announcement.LastName.ToUpper().Trim() == patientInfo.Tables[0].Rows[0]["LastName"].ToString().ToUpper().Trim())
                        {
                            _announcementRow.LastName = patientInfo.Tables[0].Rows[0]["LastName"].ToString();
                        }
                        else
                        {
                            if (_announcement.LastName.Length > 50)
                            {
                                _announcementRow.LastName = _announcement.LastName.Substring(0, 50);
                            }
                            else
                            {
                                _announcementRow.LastName = _announcement.LastName;
                            }
                        }
                    }
                    else
                    {
                        if (_announcement.LastName.Length > 50)
                        {
                            _announcementRow.LastName = _announcement.LastName.Substring(0, 50);
                        }
                        else
                        {
                            _announcementRow.LastName = _announcement.LastName;
                        }
                    }
                    if (patientInfo.Tables[0].Rows.Count == 1) // Skip a name change announcement if the name already matches the patient
                    {
                        // GetReason also returns 2 for types 25H and 29H, so those entries are
                        // dropped here too when both names already match. A reason-256 row queued
                        // above for the same entry stays.
                        if (_announcement.Reason == 2
                            && _announcementRow.FirstName.ToUpper() == patientInfo.Tables[0].Rows[0]["FirstName"].ToString().ToUpper()
                            && _announcementRow.LastName.ToUpper() == patientInfo.Tables[0].Rows[0]["LastName"].ToString().ToUpper())
                            continue;
                    }
                    // Address lines are cut to 40 characters and the city to 50; the postal code
                    // is copied without cutting.
                    if (_announcement.Address1.Length > 40)
                    {
                        _announcementRow.Address1 = _announcement.Address1.Substring(0, 40);
                    }
                    else
                    {
                        _announcementRow.Address1 = _announcement.Address1;
                    }
                    if (_announcement.Address2.Length > 40)
                    {
                        _announcementRow.Address2 = _announcement.Address2.Substring(0, 40);
                    }
                    else
                    {
                        _announcementRow.Address2 = _announcement.Address2;
                    }
                    if (_announcement.City.Length > 50)
                    {
                        _announcementRow.City = _announcement.City.Substring(0, 50);
                    }
                    else
                    {
                        _announcementRow.City = _announcement.City;
                    }
                    _announcementRow.PostalCode = _announcement.PostalCode;
                    _announcementRow.SearchCriteria1 = _announcement.Lan + _announcement.Kommun + _announcement.Forsamling;
                    _announcementRow.SearchCriteria2 = _announcement.KeyCode;
                    _announcementRow.SearchCriteria3 = _announcement.ClinikCode;
                    _announcementRow.GuardianAddress = _announcement.GuardianAddress;
                    _announcementRow.GuardianAddress2 = _announcement.GuardianAddress2;
                    _announcementRow.GuardianCity = _announcement.GuardianCity;
                    _announcementRow.GuardianName = _announcement.GuardianName;
                    _announcementRow.GuardianPersonalNo = _announcement.GuardianPersonalNo;
                    _announcementRow.GuardianPostalCode = _announcement.GuardianPostalCode;
                    // Uses the same bit test as above on the entry's final reason. A reason of 0
                    // always gives 1, because any value ANDed with 0 equals 0.
                    if ((_updateTypes & _announcement.Reason) == _announcement.Reason)
                        _announcementRow.ProcessType = 1;
                    else
                        _announcementRow.ProcessType = 2;

                    // ForceInsert overrides the setting for the main row only.
                    if (ForceInsert)
                        _announcementRow.ProcessType = 1;

                    _logger.Info("Queueing " + _announcement + " for save to database.");
                    _dsAnnouncement.Announcement.Rows.Add(_announcementRow);
                    _logger.Debug("Queued so far: " + _dsAnnouncement.Announcement.Rows.Count);

                    // Needs a Guardian table in the patient lookup result. Each row of it names a
                    // ward by Patient_ID, and each ward found gets a reason-256 row that carries
                    // this person's new details as guardian data.
                    if (patientInfo.Tables["Guardian"].Rows.Count > 0)// create announcements on wards if they exist
                        foreach (DataRow _guardian in patientInfo.Tables["Guardian"].Rows)
                        {
                            var viewWardInfo = announcmentFetcher.GetPatient((int)_guardian["Patient_ID"]);
                            if (viewWardInfo.Tables["Patient"].Rows.Count > 0)
                            {
                                DataRow _wardRow = viewWardInfo.Tables["Patient"].Rows[0];
                                _announcementRow = (dsAnnouncement.AnnouncementRow)_dsAnnouncement.Announcement.NewRow();
                                _announcementRow.AnnouncementID = 0;
                                _announcementRow.Company_id = company_ID;
                                _announcementRow.RegDate = DateTime.Now;
                                if (_announcement.AnnouncmentDateString == "") _announcementRow.AnnouncementDate = DateTime.Now;
                                else _announcementRow.AnnouncementDate = ConvertStringToDate(_announcement.AnnouncmentDateString);
                                _announcementRow.Reason1 = 256;
                                _announcementRow.ProcessResult = 0;
                                _announcementRow.Customer_ID = (int)_guardian["Patient_ID"];
                                // The ward's own fields come from its stored record, so BirthDate
                                // there must be a non-null DateTime. Address2 is left unset.
                                _announcementRow.BirthDate = (DateTime)_wardRow["BirthDate"];
                                _announcementRow.PersonalNo = _wardRow["PersonalNo"].ToString();
                                _announcementRow.FirstName = _wardRow["FirstName"].ToString();
                                _announcementRow.LastName = _wardRow["LastName"].ToString();
                                _announcementRow.Address1 = _wardRow["Address1"].ToString();
                                _announcementRow.PostalCode = _wardRow["PostalCode"].ToString();
                                _announcementRow.City = _wardRow["City"].ToString();
                                _announcementRow.GuardianAddress = _announcement.Address1;
                                _announcementRow.GuardianAddress2 = _announcement.Address2;
                                _announcementRow.GuardianCity = _announcement.City;
                                _announcementRow.GuardianName = _announcement.FirstName + ' ' + _announcement.LastName;
                                _announcementRow.GuardianPersonalNo = _announcement.PersonalNo;
                                _announcementRow.GuardianPostalCode = _announcement.PostalCode;
                                // ProcessType here follows the guardian entry's reason, not the
                                // 256 stored in Reason1.
                                if ((_updateTypes & _announcement.Reason) == _announcement.Reason)
                                    _announcementRow.ProcessType = 1;
                                else
                                    _announcementRow.ProcessType = 2;
                                _dsAnnouncement.Announcement.Rows.Add(_announcementRow);
                            }
                        }
                }
                catch (Exception e)
                {
                    // Logs the error and moves on; rows queued for this entry before the failure
                    // stay in the set and are inserted.
                    _logger.Error("Error processing entry with personal number: " + _announcement.PersonalNo, e);
                    _logger.Debug("Skipping that entry and taking next.");
                }
            }
        }

        #region Static methods

        /// <summary>
        /// Returns the type of reason that the announcement was created.
        /// </summary>
        /// <param name="announcementType">Type of the announcement.</param>
        /// <returns>The type of reason that the announcement was created for.</returns>
        private static short GetReason(string announcementType)
        {
            // Checks the type text for known prefixes and returns the first match. 1H gives 1;
            // 21H, 25H and 29H give 2; 6H, 40H, 41H and 75H give 4; 43H gives 5; 66H gives 8; 3H
            // gives 2048. Anything else, including an empty string, gives 0, and a null string
            // throws.
            int startIndex, stringLength;
            var tempVal = announcementType;

            var tempStringLength = tempVal.Length;
            stringLength = 0;
            startIndex = 0;

            // stringLength covers the whole string, so each IndexOf(...) == 0 test is a
            // starts-with test over the full text.
            stringLength = tempStringLength - startIndex;

            if (tempVal.IndexOf("1H", startIndex, stringLength) == 0)
            {
                //"FÖRNAMNSBYTE"
                return 1;
            }
            if (tempVal.IndexOf("21H", startIndex, stringLength) == 0)
            //"EFTERNAMNSBYTE"
            {
                return 2;
            }
            if (tempVal.IndexOf("25H", startIndex, stringLength) == 0)
            //"GATUADRESS"
            {
                return 2;
            }
            if (tempVal.IndexOf("29H", startIndex, stringLength) == 0)
            //"POSTADRESS"
            {
                return 2;
            }
            if (tempVal.IndexOf("6H", startIndex, stringLength) == 0)
            //"EJ TVÅ VÅNAR"
            {
                return 4;
            }
            if (tempVal.IndexOf("40H", startIndex, stringLength) == 0)
            //"EJ TVÅ VÅNAR"
            {
                return 4;
            }
            if (tempVal.IndexOf("41H", startIndex, stringLength) == 0)
            //"EJ TVÅ VÅNAR"
            {
                return 4;
            }

            if (tempVal.IndexOf("43H", startIndex, stringLength) == 0)//"FAMILJ"
            {
                return 5;
            }

            if (tempVal.IndexOf("66H", startIndex, stringLength) == 0) //Avfoganderätt = Avregistrering (avfo) (Navets riktiga är 66, 8 är Flyttning (avflyttning))
            {
                return 8;
            }

            if (tempVal.IndexOf("3H", startIndex, stringLength) == 0)//Avfoganderätt = Avregistrering (avfo)
            {
                return 2048;
            }

            if (tempVal.IndexOf("75H", startIndex, stringLength) == 0)
            //korrigering av personnummer, skickas ut som 6H
            {
                return 4;
            }

            return 0;
        }

        /// <summary>
        /// Compares the value exactly and case-sensitively with the area column of every
        /// AnnouncementArea row. With no rows it returns false, so every area check fails.
        /// </summary>
        internal bool SameArea(DataSet ds, string area)
        {
            foreach (DataRow row in ds.Tables["AnnouncementArea"].Rows)
            {
                if (area == row["area"].ToString())
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Converts a string to a DateTime.
        /// </summary>
        /// <param name="dateString">The date string.</param>
        /// <returns>The DateTime converted from the string.</returns>
        internal DateTime ConvertStringToDate(string dateString)
        {
            // Rejects null, empty, or strings shorter than eight characters with
            // ArgumentException.
            if (String.IsNullOrEmpty(dateString) || dateString.Length < 8)
            {
                throw new ArgumentException("Can't convert string '" + dateString + "' to a date");
            }

            string converted;

            // Without a hyphen, the first eight characters are read as YYYYMMDD and rewritten as
            // YYYY-MM-DD. A 12-digit personal number YYYYMMDDNNNN therefore yields its date part,
            // and any extra characters are ignored.
            if (!dateString.Contains('-'))
            {
                converted = (dateString.Substring(0, 4) + '-' + dateString.Substring(4, 2) + '-' + dateString.Substring(6, 2));
            }
            else
            {
                // A string that contains a hyphen is passed to DateTime.Parse unchanged, so its
                // whole text must be a date that parses under the current culture.
                converted = dateString;
            }

            return DateTime.Parse(converted);
        }

        /// <summary>
        /// Builds a string for number of personal nubmers.
        /// </summary>
        /// <param name="value">The value to pad.</param>
        /// <returns>A padded string with number of personal numbers.</returns>
        private string NumberOfPersonalNoStringBuilder(string value)
        {
            // Numbers longer than eight digits are returned unchanged, not cut.
            return value.PadLeft(8, '0');
        }

        /// <summary>
        /// Builds a facade with the current connection's login info and returns the certificate it
        /// loads for the business; nothing is stored on this controller.
        /// </summary>
        public X509Certificate2 SetCertificate(int businessId)
        {
            TandenFacade _tandenFacadeController = new TandenFacade();
            _tandenFacadeController.LoginInfo = Facade.Connection.LoginInfo;
            X509Certificate2 cert = _tandenFacadeController.GetTandenCertificate_V2(businessId);
            return cert;
        }
        /// <summary>
        /// Executes a windows command and waits for the execution to complete before continueing
        /// to run program.
        /// </summary>
        /// <param name="command">The command to execute.</param>
        public void ExecuteCommandSync(object command)
        {
            // Any failure to start or read the process is caught and ignored, so callers such as
            // CreateInFile get no sign of it.
            try
            {
                // The command runs through cmd /c, so the command shell interprets the text; the
                // object is turned into text by string concatenation.
                var procStartInfo = new ProcessStartInfo("cmd", "/c " + command);

                procStartInfo.RedirectStandardOutput = true;
                procStartInfo.UseShellExecute = false;
                procStartInfo.CreateNoWindow = true;
                var proc = new Process();
                proc.StartInfo = procStartInfo;
                proc.Start();
                // ReadToEnd returns only when the process closes its output, which makes the call
                // synchronous; the output is then echoed to the console.
                Console.WriteLine(proc.StandardOutput.ReadToEnd());
            }
            catch (Exception)
            {
            }
        }
        #endregion
    }
}
