/*
 * Builds the SkaPa export files from database query results and writes them to the local temp
 * folder. The constructor prepares data access and the temp and archive folders. Initialize then
 * fixes the journal position to start from, chooses the delivery type and saves the current last
 * journal ID. SkaPaCreateAllFiles runs six builders in a fixed order, and each one fetches a
 * DataTable, groups its rows by the Initials column and writes one .dat file per group. The three
 * patient builders page through journal rows and collect patient IDs in PatientIdsSentTo, which
 * setInfoOnPatientsSent reports back through the data access once the flag allows it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using log4net;
using Rallavik.SkaPa;

namespace Rallavik.SkaPa.Service
{
    public class SkaPaCreateFiles
    {
        private static readonly ILog Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        private readonly SkaPaConfiguration _configuration;

        private DirectoryInfo LocalTempFolder { get; set; }

        private DirectoryInfo LocalArchiveFolder { get; set; }

        private SkaPaDataAccess DataAccess { get; set; }

        /// <summary>
        /// Highest journal ID read at start-up. Initialize saves it as the setting value before any
        /// builder runs, not after the files are written.
        /// </summary>
        private int LastJournalID { get; set; }

        /// <summary>
        /// Journal ID that the journal-based queries start from. It stays 0 unless configured or
        /// read from the saved setting, and any value above 0 switches the patient file delivery
        /// type to D.
        /// </summary>
        private int RunFromJournalRowRecordNumber { get; set; }

        /// <summary>
        /// Shared scratch table that each builder overwrites with its own query result. The paging
        /// loops test its row count as their exit condition, so it must hold the latest fetch when
        /// the loop condition is checked.
        /// </summary>
        private DataTable DataTableSkaPaData { get; set; }

        /// <summary>
        /// Distinct Initials values of the current query result, kept in first-seen order. Each
        /// builder replaces it with a new list when it starts.
        /// </summary>
        private List<string> OrganisationCodes { get; set; }

        /// <summary>
        /// Patient actor IDs written into patient files during this instance's life. The list is
        /// never cleared, so every setInfoOnPatientsSent call passes all IDs gathered so far.
        /// </summary>
        private List<int> PatientIdsSentTo { get; set; }

        /// <summary>
        /// Delivery type placed in the three patient file names. The employee and clinic file names
        /// always use TOT.
        /// </summary>
        private string _fileDeliveryType = "TOT";

        /// <summary>
        /// Gate for setInfoOnPatientsSent. It starts true, so patient builders called directly
        /// report after each file; SkaPaCreateAllFiles holds it false until the last builder.
        /// </summary>
        private bool _okToRunAddInfoOnPatientSent = true;

        private SkaPaFilesHelper _helper = new SkaPaFilesHelper();

        public SkaPaCreateFiles(SkaPaConfiguration configuration)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException("configuration");
            }

            _configuration = configuration;

            DataAccess = new SkaPaDataAccess(_configuration);
            DataAccess.SqlCommandTimeoutSeconds = _configuration.SqlCommandTimeoutSeconds;

            // A failure to create either folder is only logged and the object is still built.
            // Later writes into a missing folder then fail inside each builder's own try.
            LocalTempFolder = new DirectoryInfo(_configuration.LocalTempFolder.ToString());
            if (!LocalTempFolder.Exists)
            {
                try
                {
                    LocalTempFolder.Create();
                }
                catch (Exception ex)
                {
                    Logger.Error("LocalTempFolder " + _configuration.LocalTempFolder.ToString() + " could not be created. " + ex.ToString());
                }
            }
            LocalArchiveFolder = new DirectoryInfo(_configuration.LocalArchiveFolder.ToString());
            if (!LocalArchiveFolder.Exists)
            {
                try
                {
                    LocalArchiveFolder.Create();
                }
                catch (Exception ex)
                {
                    Logger.Error("LocalArchiveFolder " + _configuration.LocalArchiveFolder.ToString() + " could not be created. " + ex.ToString());
                }
            }

            // Both values keep 0 if Initialize fails before assigning them.
            RunFromJournalRowRecordNumber = 0;
            LastJournalID = 0;
            Initialize();

        }

        /// <summary>
        /// Decides the journal start point, the delivery type and the saved journal mark. Any
        /// exception, such as a SettingValue or ID that int.Parse cannot read, is logged and the
        /// remaining steps are skipped, including the creation of PatientIdsSentTo.
        /// </summary>
        private void Initialize()
        {
            try
            {
                // A configured value of 0 or more overrides the saved setting, and a negative
                // value means the saved one is read. Example: configured -1 and a saved
                // SettingValue of "5000" give a start of 5000.
                if (_configuration.RunFromSpecificiedJournalRowRecordNumber >= 0)
                {
                    RunFromJournalRowRecordNumber = _configuration.RunFromSpecificiedJournalRowRecordNumber;
                }
                else
                {
                    DataTableSkaPaData = DataAccess.GetLastSavedJournalIdFromRegSetting();

                    // Värdet från SettingValue i denna tabellen ska användas för att beräkna JournalID där SkapaFil ska skapas från
                    if (DataTableSkaPaData.Rows.Count > 0)
                    {
                        // When the setting query returns no rows, the start stays 0.
                        DataRow row = DataTableSkaPaData.Rows[0];
                        RunFromJournalRowRecordNumber = int.Parse(row["SettingValue"].ToString());
                    }
                }

                // A start of 0, whether configured or read, keeps the default TOT.
                if (RunFromJournalRowRecordNumber > 0)
                {
                    _fileDeliveryType = "D";
                }

                // When this query returns no rows, LastJournalID stays 0 and "0" is saved.
                DataTableSkaPaData = DataAccess.GetLastJournalId();

                // ID:t på sista raden i journaltabellen som värdet ska sparas under i tabellen RegSetting
                if (DataTableSkaPaData.Rows.Count > 0)
                {
                    DataRow row = DataTableSkaPaData.Rows[0];
                    LastJournalID = int.Parse(row["ID"].ToString());
                }
                // The mark is stored here, before any file is built, so it is saved even if every
                // builder later fails.
                DataAccess.SaveJournalIdRegSetting(LastJournalID.ToString());

                PatientIdsSentTo = new List<int>();
            }
            catch (Exception ex)
            {
                Logger.Error("Error initializing SkaPaCreatefiles.cs. " + ex.ToString());
            }
        }

        /// <summary>
        /// The flag is false through the first five builders, so the setInfoOnPatientsSent calls
        /// inside Patientkontakter3 and Patientkoder3 do nothing. It turns true just before
        /// Patientobservationer1, whose opening call then reports the IDs gathered by all three
        /// patient builders. Each builder catches its own errors, except the economy type lookup in
        /// Klinikenheter2.
        /// </summary>
        public void SkaPaCreateAllFiles()
        {
            _okToRunAddInfoOnPatientSent = false;
            Logger.Debug("Create Annstallda2 files start");
            CreateSkaPaFilesAnnstallda2();
            Logger.Debug("Create Annstallda2 files end");
            Logger.Debug("Create Klinikenheter2 files start");
            CreateSkaPaFilesKlinikenheter2();
            Logger.Debug("Create Klinikenheter2 files end");
            Logger.Debug("Create Klinikplatser1 files start");
            CreateSkaPaFilesKlinikplatser1();
            Logger.Debug("Create Klinikplatser1 files end");

            Logger.Debug("Create Patientkontakter3 files start");
            CreateSkaPaFilesPatientkontakter3();
            Logger.Debug("Create Patientkontakter3 files end");

            Logger.Debug("Create Patientkoder3 files start");
            CreateSkaPaFilesPatientkoder3();
            Logger.Debug("Create Patientkoder3 files end");

            Logger.Debug("Create Patientobservationer1 files start");
            _okToRunAddInfoOnPatientSent = true;
            CreateSkaPaFilesPatientobservationer1();
            Logger.Debug("Create Patientobservationer1 files end");

            Logger.InfoFormat("SkapaFiles created from database \"{0}\" and saved to folder \"{1}\".", _configuration.DatabaseName, _configuration.LocalTempFolder);
        }

        /// <summary>
        /// Builds one ANSTÄLLDA2 file per Initials value from a single query that takes the journal
        /// start point. The result is scanned once to collect the distinct Initials and then once
        /// more for each value, so the work grows with rows times groups.
        /// </summary>
        public void CreateSkaPaFilesAnnstallda2()
        {
            OrganisationCodes = new List<string>();

            try
            {
                DataTableSkaPaData = DataAccess.GetAnnstallda2Data(RunFromJournalRowRecordNumber);

                if (DataTableSkaPaData.Rows.Count > 0)
                {
                    foreach (DataRow row in DataTableSkaPaData.Rows)
                    {
                        if (!OrganisationCodes.Contains(row["Initials"].ToString()))
                        {
                            OrganisationCodes.Add(row["Initials"].ToString());
                        }
                    }

                    foreach (string initials in OrganisationCodes)
                    {
                        SkaPaFileAnnstallda2 annstallda2 = new SkaPaFileAnnstallda2();
                        foreach (DataRow row in DataTableSkaPaData.Rows)
                        {
                            if (row["Initials"].ToString() == initials)
                            {
                                // The clinic identifier is ClinicNo and OrgNo concatenated before
                                // CreateAlphaNumericalString is applied. Every file type builds it
                                // from the same combination.
                                SkaPaFileRowAnnstallda2 annstallda2Row = new SkaPaFileRowAnnstallda2(row["EmployeeSSN"].ToString(), row["EmployeeLicenseID"].ToString(), row["Active"].ToString(),
                                row["EmployeeType"].ToString(), _helper.CreateAlphaNumericalString(row["ClinicNo"].ToString() + row["OrgNo"].ToString()), row["DisplayedName"].ToString());

                                annstallda2.Rows.Add(annstallda2Row);
                            }
                        }

                        DateTime dateTimeNow = DateTime.Now;
                        // The name is Initials, the fixed type part, TOT and a 12-digit minute
                        // stamp from yyyyMMddHHmm. Example: initials AB give
                        // AB_TV_OP_ANSTÄLLDA2_TOT_ followed by the stamp and .dat.
                        string filename = initials + "_TV_OP_ANSTÄLLDA2_TOT_" + dateTimeNow.ToString("yyyyMMddHHmm") + ".dat";
                        Logger.Debug("Filename: " + filename);

                        // The name is appended to FullName with no separator, so the file lands
                        // inside the folder only when the configured path ends with one.
                        annstallda2.WriteToFile(LocalTempFolder.FullName + filename);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure ends only this file type, and files already written for earlier
                // Initials stay in the folder.
                Logger.Error("Error creating file ANSTÄLLDA2." + ex.ToString());
            }

        }

        public void CreateSkaPaFilesKlinikenheter2()
        {
            OrganisationCodes = new List<string>();
            // This call sits outside the try, so a failure here propagates out of this method and
            // out of SkaPaCreateAllFiles, and the later builders do not run.
            EconomyType economyType = DataAccess.GetDBEconomyType();

            try
            {
                // This query takes no journal start, so the file is built from its full result on
                // every run.
                DataTableSkaPaData = DataAccess.GetKlinikenheter2Data();

                if (DataTableSkaPaData.Rows.Count > 0)
                {
                    foreach (DataRow row in DataTableSkaPaData.Rows)
                    {
                        if (!OrganisationCodes.Contains(row["Initials"].ToString()))
                        {
                            OrganisationCodes.Add(row["Initials"].ToString());
                        }
                    }

                    foreach (string initials in OrganisationCodes)
                    {
                        SkaPaFileKlinikenheter2 klinikenheter2 = new SkaPaFileKlinikenheter2();
                        foreach (DataRow row in DataTableSkaPaData.Rows)
                        {
                            if (row["Initials"].ToString() == initials)
                            {
                                // The (int) cast needs BusinessLicenseID to hold a boxed Int32. A
                                // DBNull or any other type throws and ends this file type through
                                // the catch.
                                SkaPaFileRowKlinikenheter2 klinikenheter2Row = new SkaPaFileRowKlinikenheter2(row["OrgNo"].ToString(), _helper.CreateAlphaNumericalString(row["ClinicNo"].ToString() + row["OrgNo"].ToString()),
                                row["DisplayedName"].ToString(), row["Active"].ToString(),
                                "ALLMTV", row["Initials"].ToString(),
                                row["MunicipalityID"].ToString(), row["CountyID"].ToString(),
                                (int)row["BusinessLicenseID"], economyType);

                                klinikenheter2.Rows.Add(klinikenheter2Row);
                            }
                        }

                        DateTime dateTimeNow = DateTime.Now;
                        string filename = initials + "_TV_OP_KLINIKENHETER2_TOT_" + dateTimeNow.ToString("yyyyMMddHHmm") + ".dat";
                        Logger.Debug("Filename: " + filename);

                        klinikenheter2.WriteToFile(LocalTempFolder.FullName + filename);
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.Error("Error creating file KLINIKENHETER2." + ex.ToString());
            }
        }

        public void CreateSkaPaFilesKlinikplatser1()
        {
            OrganisationCodes = new List<string>();

            try
            {
                // This query also takes no journal start, and the file name is always TOT, as for
                // the other clinic file.
                DataTableSkaPaData = DataAccess.GetKlinikplatser1Data();

                if (DataTableSkaPaData.Rows.Count > 0)
                {
                    foreach (DataRow row in DataTableSkaPaData.Rows)
                    {
                        if (!OrganisationCodes.Contains(row["Initials"].ToString()))
                        {
                            OrganisationCodes.Add(row["Initials"].ToString());
                        }
                    }

                    foreach (string initials in OrganisationCodes)
                    {
                        SkaPaFileKlinikplatser1 klinikplatser1 = new SkaPaFileKlinikplatser1();
                        foreach (DataRow row in DataTableSkaPaData.Rows)
                        {
                            if (row["Initials"].ToString() == initials)
                            {
                                SkaPaFileRowKlinikplatser1 klinikplatser1Row = new SkaPaFileRowKlinikplatser1(_helper.CreateAlphaNumericalString(row["ClinicNo"].ToString() + row["OrgNo"].ToString()), row["DisplayedName"].ToString(), row["Active"].ToString(),
                                                                                                              "M", "ALLMTV", row["Initials"].ToString(), row["City"].ToString(), row["PostalCode"].ToString());

                                klinikplatser1.Rows.Add(klinikplatser1Row);
                            }
                        }

                        DateTime dateTimeNow = DateTime.Now;
                        string filename = initials + "_TV_OP_KLINIKPLATSER1_TOT_" + dateTimeNow.ToString("yyyyMMddHHmm") + ".dat";
                        Logger.Debug("Filename: " + filename);

                        klinikplatser1.WriteToFile(LocalTempFolder.FullName + filename);
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.Error("Error creating file KLINIKPLATSER1." + ex.ToString());
            }
        }

        /// <summary>
        /// Pages through contact rows from the journal start and writes one PATIENTKONTAKTER3 file
        /// per Initials for each batch. Every patient written is recorded in PatientIdsSentTo. The
        /// loop stops on the first fetch that returns no rows.
        /// </summary>
        public void CreateSkaPaFilesPatientkontakter3()
        {
            // The list is created once, outside the paging loop. Initials seen in an earlier batch
            // stay in it and get a file pass in later batches even when no row of the batch
            // matches.
            OrganisationCodes = new List<string>();

            try
            {
                int journalIdToRunFrom = RunFromJournalRowRecordNumber;
                // The time is taken once, so every batch and group of this type share the same
                // minute stamp in their file names.
                DateTime dateTimeNow = DateTime.Now;

                do
                {
                    DataTableSkaPaData = DataAccess.GetPatientkontakter3Data(journalIdToRunFrom);

                    if (DataTableSkaPaData.Rows.Count > 0)
                    {
                        foreach (DataRow row in DataTableSkaPaData.Rows)
                        {
                            if (!OrganisationCodes.Contains(row["Initials"].ToString()))
                            {
                                OrganisationCodes.Add(row["Initials"].ToString());
                            }
                        }

                        foreach (string initials in OrganisationCodes)
                        {
                            SkaPaFilePatientkontakter3 patientkontakter3 = new SkaPaFilePatientkontakter3();
                            // These are reset for each Initials group.
                            string lastPatient = "";
                            string lastPatientDate = "";

                            foreach (DataRow row in DataTableSkaPaData.Rows)
                            {
                                if (row["Initials"].ToString() == initials)
                                {
                                    // Skicka bara en aktivitet per patient och dag
                                    if (lastPatientDate != row["Dato"].ToString() || lastPatient != row["PatientActorID"].ToString())
                                    {
                                        SkaPaFileRowPatientkontakter3 patientkontakter3Row = new SkaPaFileRowPatientkontakter3(row["Initials"].ToString(), row["PatientActorID"].ToString(),
                                            row["EmployeeLicenseID"].ToString(), row["Dato"].ToString(), row["PatientSSN"].ToString(),
                                            row["Sex"].ToString(), row["PatientBirthDate"].ToString(), row["City"].ToString(), 
                                            row["PostalCode"].ToString(), _helper.CreateAlphaNumericalString(row["ClinicNo"].ToString() + row["OrgNo"].ToString()),
                                            row["EmployeeSSN"].ToString(), row["EmployeeType"].ToString(), row["JournalID"].ToString());

                                        patientkontakter3.Rows.Add(patientkontakter3Row);

                                        // The (int) cast requires PatientActorID to be a boxed
                                        // Int32. The list keeps each ID only once.
                                        if (!PatientIdsSentTo.Contains((int)row["PatientActorID"]))
                                        {
                                            PatientIdsSentTo.Add((int)row["PatientActorID"]);
                                        }
                                    }
                                }

                                // These are updated for every row, whether it matches the group or
                                // not, so a row is skipped only when the directly preceding row in
                                // the table has the same Dato and PatientActorID. Example:
                                // (P1,d1),(P1,d1),(P1,d2) give two file rows, but
                                // (P1,d1),(P2,d1),(P1,d1) give three.
                                lastPatient = row["PatientActorID"].ToString();
                                lastPatientDate = row["Dato"].ToString();
                            }

                            // The next fetch starts at the JournalID of the batch's last row. It
                            // is recomputed for each group, but the value is the same every time.
                            journalIdToRunFrom = int.Parse(DataTableSkaPaData.Rows[DataTableSkaPaData.Rows.Count - 1]["JournalID"].ToString());

                            string filename = initials + "_TV_OP_PATIENTKONTAKTER3_" + _fileDeliveryType + "_" + dateTimeNow.ToString("yyyyMMddHHmm") + ".dat";
                            Logger.Debug("Filename: " + filename + ". Writing rows from journal id: " + int.Parse(DataTableSkaPaData.Rows[0]["JournalID"].ToString()) + " to journal id: " + journalIdToRunFrom);

                            patientkontakter3.WriteToFile(LocalTempFolder.FullName + filename);

                            // This does nothing while SkaPaCreateAllFiles holds the flag false.
                            setInfoOnPatientsSent();
                        }
                    }

                } while (DataTableSkaPaData.Rows.Count > 0);
            }
            catch (Exception ex)
            {
                Logger.Error("Error creating file PATIENTKONTAKTER3." + ex.ToString());
            }

        }

        /// <summary>
        /// Same paging and grouping as Patientkontakter3, but without the one-per-patient-and-day
        /// filter, so every matching row becomes a file row.
        /// </summary>
        public void CreateSkaPaFilesPatientkoder3()
        {
            OrganisationCodes = new List<string>();

            try
            {
                int journalIdToRunFrom = RunFromJournalRowRecordNumber;
                DateTime dateTimeNow = DateTime.Now;

                do
                {
                    DataTableSkaPaData = DataAccess.GetPatientkoder3Data(journalIdToRunFrom);

                    if (DataTableSkaPaData.Rows.Count > 0)
                    {
                        foreach (DataRow row in DataTableSkaPaData.Rows)
                        {
                            if (!OrganisationCodes.Contains(row["Initials"].ToString()))
                            {
                                OrganisationCodes.Add(row["Initials"].ToString());
                            }
                        }

                        foreach (string initials in OrganisationCodes)
                        {
                            SkaPaFilePatientkoder3 patientkoder3 = new SkaPaFilePatientkoder3();
                            foreach (DataRow row in DataTableSkaPaData.Rows)
                            {
                                if (row["Initials"].ToString() == initials)
                                {
                                    SkaPaFileRowPatientkoder3 patientkoder3Row = new SkaPaFileRowPatientkoder3(row["Initials"].ToString(), row["PatientActorID"].ToString(),
                                        row["EmployeeLicenseID"].ToString(), row["Dato"].ToString(), row["PatientSSN"].ToString(),
                                        row["Sex"].ToString(), row["PatientBirthDate"].ToString(),
                                        _helper.CreateAlphaNumericalString(row["ClinicNo"].ToString() + row["OrgNo"].ToString()),
                                        row["TVA08"].ToString(), row["TVD08"].ToString(), row["Tann"].ToString(), row["Jaw"].ToString(),
                                        row["Surface"].ToString(), row["Kode"].ToString(), row["CodeX"].ToString(),
                                        row["EmployeeSSN"].ToString(), row["Fordeling"].ToString(), row["JournalID"].ToString());

                                    patientkoder3.Rows.Add(patientkoder3Row);

                                    if (!PatientIdsSentTo.Contains((int)row["PatientActorID"]))
                                    {
                                        PatientIdsSentTo.Add((int)row["PatientActorID"]);
                                    }
                                }
                            }

                            journalIdToRunFrom = int.Parse(DataTableSkaPaData.Rows[DataTableSkaPaData.Rows.Count - 1]["JournalID"].ToString());

                            string filename = initials + "_TV_OP_PATIENTKODER3_" + _fileDeliveryType + "_" + dateTimeNow.ToString("yyyyMMddHHmm") + ".dat";
                            Logger.Debug("Filename: " + filename + ". Writing rows from journal id: " + int.Parse(DataTableSkaPaData.Rows[0]["JournalID"].ToString()) + " to journal id: " + journalIdToRunFrom);

                            patientkoder3.WriteToFile(LocalTempFolder.FullName + filename);

                            setInfoOnPatientsSent();
                        }
                    }

                } while (DataTableSkaPaData.Rows.Count > 0);
            }
            catch (Exception ex)
            {
                Logger.Error("Error creating file PATIENTKODER3." + ex.ToString());
            }

        }

        /// <summary>
        /// Same paging and grouping as the other patient builders, with a special case for one
        /// code. Patient IDs are reported before the first batch and after each file.
        /// </summary>
        public void CreateSkaPaFilesPatientobservationer1()
        {
            OrganisationCodes = new List<string>();

            try
            {
                int journalIdToRunFrom = RunFromJournalRowRecordNumber;
                DateTime dateTimeNow = DateTime.Now;

                // Reports the IDs already gathered by the earlier patient builders before any
                // observation row is fetched.
                setInfoOnPatientsSent();

                do
                {
                    DataTableSkaPaData = DataAccess.GetPatientobservationer1Data(journalIdToRunFrom);

                    if (DataTableSkaPaData.Rows.Count > 0)
                    {
                        foreach (DataRow row in DataTableSkaPaData.Rows)
                        {
                            if (!OrganisationCodes.Contains(row["Initials"].ToString()))
                            {
                                OrganisationCodes.Add(row["Initials"].ToString());
                            }
                        }

                        foreach (string initials in OrganisationCodes)
                        {
                            SkaPaFilePatientobservationer1 patientobservationer1 = new SkaPaFilePatientobservationer1();
                            foreach (DataRow row in DataTableSkaPaData.Rows)
                            {
                                if (row["Initials"].ToString() == initials)
                                {
                                    // Rows with Kode 27000 and a non-blank RefTBID are expanded by
                                    // the helper, which is handed DataAccess, into a set of rows.
                                    // All other rows give exactly one file row, and the patient ID
                                    // is recorded in both cases.
                                    if (row["Kode"].ToString() == "27000" && !String.IsNullOrWhiteSpace(row["RefTBID"].ToString()))
                                    {
                                        patientobservationer1.Rows.AddRange(_helper.GetPeriodontalRowsForPatientobservationer1(row, DataAccess));
                                    }
                                    else
                                    {
                                        SkaPaFileRowPatientobservationer1 patientobservationer1Row = new SkaPaFileRowPatientobservationer1(row["Initials"].ToString(), row["PatientActorID"].ToString(),
                                        row["EmployeeLicenseID"].ToString(), row["Dato"].ToString(), row["PatientSSN"].ToString(),
                                        row["Sex"].ToString(), row["PatientBirthDate"].ToString(),
                                        _helper.CreateAlphaNumericalString(_helper.CreateAlphaNumericalString(row["ClinicNo"].ToString() + row["OrgNo"].ToString())),
                                        row["Tann"].ToString(), row["Jaw"].ToString(), row["Surface"].ToString(),
                                        row["Kode"].ToString(), row["CodeX"].ToString(),
                                        row["EmployeeSSN"].ToString(), row["JournalID"].ToString());

                                        patientobservationer1.Rows.Add(patientobservationer1Row);
                                    }

                                    if (!PatientIdsSentTo.Contains((int)row["PatientActorID"]))
                                    {
                                        PatientIdsSentTo.Add((int)row["PatientActorID"]);
                                    }
                                }
                            }

                            journalIdToRunFrom = int.Parse(DataTableSkaPaData.Rows[DataTableSkaPaData.Rows.Count - 1]["JournalID"].ToString());

                            string filename = initials + "_TV_OP_PATIENTOBSERVATIONER1_" + _fileDeliveryType + "_" + dateTimeNow.ToString("yyyyMMddHHmm") + ".dat";
                            Logger.Debug("Filename: " + filename + ". Writing rows from journal id: " + int.Parse(DataTableSkaPaData.Rows[0]["JournalID"].ToString()).ToString() + " to journal id: " + journalIdToRunFrom.ToString());

                            patientobservationer1.WriteToFile(LocalTempFolder.FullName + filename);

                            setInfoOnPatientsSent();
                        }
                    }

                } while (DataTableSkaPaData.Rows.Count > 0);
            }
            catch (Exception ex)
            {
                Logger.Error("Error creating file PATIENTOBSERVATIONER1." + ex.ToString());
            }

        }

        /// <summary>
        /// Reports each gathered patient ID through AddInfoOnPatientSent, but only when the flag is
        /// true. Each ID has its own try, so a failing ID is logged and the rest are still sent.
        /// Because the list is never cleared, repeated calls send the same IDs again.
        /// </summary>
        private void setInfoOnPatientsSent()
        {
            if (_okToRunAddInfoOnPatientSent)
            {
                foreach (int patientActorId in PatientIdsSentTo)
                {
                    try
                    {
                        DataAccess.AddInfoOnPatientSent(patientActorId);
                    }
                    catch (Exception ex)
                    {
                        Logger.Error("Error setInfoOnPatientsSent with ID: " + patientActorId.ToString() + Environment.NewLine + ex.ToString());
                    }

                }
            }
        }
    }

}
