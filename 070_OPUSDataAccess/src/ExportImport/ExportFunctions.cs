/*
 * Assembles one typed DSData dataset with the records of one or several patients for export, by
 * calling a series of fetchers and merging each fetched table into the DSData table of the same
 * name. The two public getExportData overloads use their flags to choose which groups of tables to
 * include. Both then run the same closing steps: employee and business rows are fetched for every
 * ID referenced by the tables already filled, and each Patient row is marked as imported. Order
 * matters because later steps read earlier results: endo rows are found from merged Journal rows,
 * and the employee and business lookups scan Patient, Booking, Journal, Recall, Health and the kjo
 * tables. Every fetcher is created per call and given the LoginInfo held by the instance.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;

using OPUS.BusinessLogic;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Scheduler;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.Health;

namespace OPUS.DataAccess.ExportImport
{
    /// <summary>
    /// Functions related to patient export
    /// </summary>
    internal class ExportFunctions
    {
        #region Fields
            /// <summary>
            /// Login context handed to every fetcher created by the helpers; it is set once by the
            /// constructor and not reassigned anywhere in the class.
            /// </summary>
            private LoginInfo _loginInfo;
        #endregion Fields

        #region Constructor
        /// <summary>
        /// Construct with a LoginInfo
        /// </summary>
        /// <param name="loginInfo"></param>
        public ExportFunctions(LoginInfo loginInfo)
        {
            _loginInfo = loginInfo;
        }
        #endregion Constructor

        #region getData
        // 1 patient
        public DataSet getExportData(int actorID, bool journal, bool health, bool recall)
        {
            // DSData supplies the fixed schema that every fetched table is merged into, so each
            // table name used by the helpers must exist in DSData.
            DSData ds = new DSData();

            // Patient rows go in first because SetActorCreationType and the employee and business
            // lookups at the end read the Patient table.
            addPatientTableData(actorID, ref ds);

            if (health)
            {
                addPatientHealthTables(actorID, ref ds);
            }

            // Remember notes, the free-text record and bookings are added whatever the flags are
            // here; in the multi-patient overload, bookings depend on its booking flag.
            addActorRememberNotes(actorID, ref ds);

            addActorFreeTextRecord(actorID, ref ds);

            addPatientBookings(actorID, ref ds);

            if (journal)
            {
                // Journal must be merged before addPatientEndo, which builds its ID list from the
                // Journal rows already in ds.
                addPatientJournal(actorID, ref ds);
                addPatientPeriodontalEx(actorID, ref ds);
                // Takes no actor ID: it finds Endo rows through the REFTBID values of qualifying
                // Journal rows merged just above.
                addPatientEndo(ref ds);

                addPatientTraume(actorID, ref ds);
            }

            if (recall)
            {
                addPatientRecall(actorID, ref ds);
            }

            // Runs after all optional groups so that it collects every employee reference in the
            // Patient, Booking, Journal, Recall and Health rows; a table left empty because its
            // flag was false simply contributes nothing.
            addEmployeeTableData(ref ds);

            addBusinessTableData(ref ds);

            // Runs last, after the dataset-wide AcceptChanges in addBusinessTableData, so the
            // CreationType values written here are not committed by any later AcceptChanges call.
            SetActorCreationType(ref ds);

            return ds;
        }

        // Multiple patients
        public DataSet getExportData(List<int> actors, List<int> employees, List<int> Businesses, bool journal, bool health, bool recall, bool booking, OpusDelegates.WriteProgressInfo progressInfo)
        {
            DSData ds = new DSData();

            // ProgressResult is filled field by field without new, so each of its fields has to be
            // assigned before result can be passed to the delegate.
            ProgressResult result;
            result.EOF = false;
            result.progressText = "";
            result.progressValue = 0;

            // Actor IDs become one comma-separated string for the fetchers that take many patients
            // at once; for example, the list [5, 12, 40] gives "5, 12, 40".
            string strActors = GetActorsString(actors);

            addPatientTableData(strActors, ref ds);

            if (booking)
            {
                // Booking categories are fetched as one full list with no patient filter, and only
                // when the booking flag is set.
                addBookingCategoryTable(ref ds);
            }

            if (journal)
            {
                // Journal must come before addPatientEndo, which scans the Journal rows merged
                // here to find its endo IDs.
                addPatientJournal(strActors, ref ds);
                // Periodontal data is fetched with the ID list itself, not the joined string.
                addPatientPeriodontalEx(actors, ref ds);
                addPatientEndo(ref ds);
                // The material items and the ten kjo tables below are filled only on this
                // multi-patient path. Their BID and RID columns later feed the employee and
                // business lookups.
                addPatientMaterialItem(strActors, ref ds);
                addkjoBilder(strActors, ref ds);
                addkjoDiverse(strActors, ref ds);
                addkjoEval(strActors, ref ds);
                addkjoFunksjon(strActors, ref ds);
                addkjoKasus(strActors, ref ds);
                addkjoKlinisk(strActors, ref ds);
                addkjoKlinisk1(strActors, ref ds);
                addkjoModell(strActors, ref ds);
                addkjoProfil(strActors, ref ds);
                addkjoRontgen(strActors, ref ds);
                // The same helper fills two tables, and the string argument names both the fetched
                // table and the DSData target.
                addPatientNoNav(strActors, ref ds, "NoNav0807");
                addPatientNoNav(strActors, ref ds, "NoNav08072019");
            }

            if (health)
            {
                // This multi-patient health fetch also brings UseOfMedicament, which the
                // single-patient overload leaves out.
                addPatientHealthTables(strActors, ref ds);
            }

            // These groups are fetched one actor at a time. After each actor the callback gets
            // progressValue = i + 1, so for three actors it sees 1, 2 and 3 before the final EOF
            // call. progressInfo is invoked directly, so the caller must pass a delegate.
            for (int i = 0; i < actors.Count; i++)
            {
                addActorRememberNotes(actors[i], ref ds);

                addActorFreeTextRecord(actors[i], ref ds);

                if (booking)
                {
                    addPatientBookings(actors[i], ref ds);
                }
                if (journal)
                {
                    // Trauma rows are fetched per actor inside the journal option, unlike the
                    // other journal tables, which are fetched in one query above.
                    addPatientTraume(actors[i], ref ds);
                }
                if (recall)
                {
                    addPatientRecall(actors[i], ref ds);
                }

                result.progressValue = i + 1;
                progressInfo.Invoke(result);
            }

            // As in the single-patient overload, this runs after every table that can reference
            // employees has been filled.
            addEmployeeTableData(ref ds);

            addBusinessTableData(ref ds);

            SetActorCreationType(ref ds);

            // The closing callback has EOF true and progressValue still equal to the actor count;
            // with an empty actor list it is the only callback, and progressValue is 0.
            result.EOF = true;
            progressInfo.Invoke(result);

            return ds;
        }

        private void addCustomerTableData(DSData dsToMerge)
        {
            // Customer IDs are read from Journal rows, so Journal must already be in dsToMerge
            // before this runs.
            List<int> customers = findAllCustomers(dsToMerge);

            CustomerFetcher cf = new CustomerFetcher();
            cf.LoginInfo = _loginInfo;

            DataSet customerDataSet = cf.GetCustomerForExport(customers);

            // MissingSchemaAction.Ignore drops fetched columns that the DSData table lacks,
            // keeping DSData's schema fixed. preserveChanges true keeps the current values of rows
            // already in the target when a fetched row has the same primary key.
            dsToMerge.Tables["Customer"].Merge(customerDataSet.Tables["Customer"], true, MissingSchemaAction.Ignore);
            // Commits pending changes in every table of the dataset, so all merged rows end in the
            // Unchanged state.
            dsToMerge.AcceptChanges();
        }

        private void addImportHenvisning(string strActors, ref DSData dsToMerge)
        {
            RecordFetcher rf = new RecordFetcher();
            rf.LoginInfo = _loginInfo;
            // The same comma-separated actor string used by the other multi-patient fetches
            // selects the Henvisning rows.
            DataSet NoNavDataSet = rf.GetHenvisningByPatientID(strActors);

            dsToMerge.Tables["Henvisning"].Merge(NoNavDataSet.Tables["Henvisning"], true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        private void addPatientNoNav(string strActors, ref DSData dsToMerge , string table)
        {
            RecordFetcher rf = new RecordFetcher();
            rf.LoginInfo = _loginInfo;
            // The table argument serves twice: it tells the fetcher which table to read and names
            // the DSData table that receives the rows.
            DataSet NoNavDataSet = rf.GetNoNavDataByPatientID(strActors, table);

            dsToMerge.Tables[table].Merge(NoNavDataSet.Tables[table], true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        private string GetActorsString(List<int> actors)
        {
            // Joins the IDs in list order with ", " between them and no leading or trailing
            // separator; an empty list gives an empty string, which is handed to the fetchers
            // unchanged.
            StringBuilder sb = new StringBuilder();

            for (int i = 0; i < actors.Count; i++)
            {
                // An empty builder marks the first ID, so the separator is written before every ID
                // except the first.
                if (sb.Length > 0)
                {
                    sb.Append(", " + actors[i].ToString());
                }
                else
                {
                    sb.Append(actors[i].ToString());
                }
            }

            return sb.ToString();
        }
        #endregion getData

        #region getDataAux

        // 1 patient method

        #region basicData

        private void addPatientTableData(int actorID, ref DSData dsToMerge)
        {
            // DBMainPatient selects which patient data the dynamic fetch returns for this single
            // actor.
            PatientDataSelection what = PatientDataSelection.DBMainPatient;
            PatientFetcher pf = new PatientFetcher();
            pf.LoginInfo = _loginInfo;
            DataSet dynamicPatientRecords = pf.GetPatientDynamicByID(what, actorID);

            // preserveChanges is false only in the two patient-table helpers, so fetched values
            // overwrite any row with the same key. ImageActor is filled only on this
            // single-patient path.
            dsToMerge.Tables["Patient"].Merge(dynamicPatientRecords.Tables["Patient"], false, MissingSchemaAction.Ignore);
            dsToMerge.Tables["ImageActor"].Merge(dynamicPatientRecords.Tables["ImageActor"], false, MissingSchemaAction.Ignore);

            dsToMerge.AcceptChanges();
        }

        // Multiple patients
        private void addPatientTableData(string actors, ref DSData dsToMerge)
        {
            PatientFetcher pf = new PatientFetcher();
            pf.LoginInfo = _loginInfo;
            DataSet dynamicPatientRecords = pf.GetPatientDynamicForExport(actors);

            // Only Patient is merged here, so ImageActor stays empty in a multi-patient export.
            dsToMerge.Tables["Patient"].Merge(dynamicPatientRecords.Tables["Patient"], false, MissingSchemaAction.Ignore);

            dsToMerge.AcceptChanges();
        }

        // 1 patient
        private void addPatientHealthTables(int actorID, ref DSData dsToMerge)
        {
            HealthFetcher hf = new HealthFetcher();
            hf.LoginInfo = _loginInfo;

            // The single-patient health fetch returns Health, HealthField and HealthProp, and all
            // three are merged below.
            DataSet healthDataSet = hf.GetHealthByID(actorID, true, true);

            dsToMerge.Tables["Health"].Merge(healthDataSet.Tables["Health"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["HealthField"].Merge(healthDataSet.Tables["HealthField"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["HealthProp"].Merge(healthDataSet.Tables["HealthProp"], true, MissingSchemaAction.Ignore);
            // Only the three health tables are committed here, not the whole dataset.
            dsToMerge.Tables["Health"].AcceptChanges();
            dsToMerge.Tables["HealthField"].AcceptChanges();
            dsToMerge.Tables["HealthProp"].AcceptChanges();
        }

        // Multiple patients
        private void addPatientHealthTables(string actors, ref DSData dsToMerge)
        {
            HealthFetcher hf = new HealthFetcher();
            hf.LoginInfo = _loginInfo;

            DataSet healthDataSet = hf.GetHealthForExport(actors);

            // Set Medicament_ID to 0
            foreach (DataRow dr in healthDataSet.Tables["UseOfMedicament"].Select())
            {
                // The IDs are zeroed on the fetched copy before the merge, so the UseOfMedicament
                // rows enter DSData already holding 0 in Medicament_ID.
                dr["Medicament_ID"] = 0;
            }

            dsToMerge.Tables["Health"].Merge(healthDataSet.Tables["Health"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["HealthField"].Merge(healthDataSet.Tables["HealthField"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["HealthProp"].Merge(healthDataSet.Tables["HealthProp"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["UseOfMedicament"].Merge(healthDataSet.Tables["UseOfMedicament"], true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        // 1 patient
        private void addActorRememberNotes(int actorID, ref DSData dsToMerge)
        {
            CustomerFetcher custFetcher = new CustomerFetcher();
            custFetcher.LoginInfo = _loginInfo;
            // Remember notes come from the customer fetcher by a single actor ID, so the
            // multi-patient path calls this once per actor.
            DataSet rememberNoteDataSet = custFetcher.GetRememberNotesByID(actorID);

            dsToMerge.Tables["ActorRememberNotes"].Merge(rememberNoteDataSet.Tables["ActorRememberNotes"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["ActorRememberNotes"].AcceptChanges();
        }

        // 1 patient
        private void addActorFreeTextRecord(int actorID, ref DSData dsToMerge)
        {
            PatientFetcher patientFetcher = new PatientFetcher();
            patientFetcher.LoginInfo = _loginInfo;

            // The free-text record is fetched per actor and merged into ActorFreeTextRecord, and
            // then the whole dataset is committed.
            DataSet dsActorFreeTextRecord = patientFetcher.GetPatientHasTextRecord(actorID);

            dsToMerge.Tables["ActorFreeTextRecord"].Merge(dsActorFreeTextRecord.Tables["ActorFreeTextRecord"], true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        #endregion basicData

        #region bookingAndJournal

        private void addBookingCategoryTable(ref DSData dsToMerge)
        {
            BookingCategoryFetcher bcf = new BookingCategoryFetcher();
            bcf.LoginInfo = _loginInfo;

            // Returns all booking categories at once; the merged rows are committed with the rest
            // of the dataset.
            DataSet ds = bcf.GetBookingCategoryList();

            dsToMerge.Tables["BookingCategory"].Merge(ds.Tables["BookingCategory"], true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        // 1 patient
        private void addPatientBookings(int actorID, ref DSData dsToMerge)
        {
            List<int> actorIDList = new List<int>();

            BookingFetcher bf = new BookingFetcher();
            bf.LoginInfo = _loginInfo;
            PeriodFetcher pf = new PeriodFetcher();
            pf.LoginInfo = _loginInfo;

            // Every booking found for the patient is merged into Booking, and only that table is
            // committed. Its RespEmployee_ID values are read later by findAllEmployees.
            DataSet bookingDataSet = bf.GetBookingsByPatient(actorID, -1);

            dsToMerge.Tables["Booking"].Merge(bookingDataSet.Tables["Booking"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["Booking"].AcceptChanges();
        }

        // 1 patient
        private void addPatientJournal(int actorID, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // The Journal rows of one patient; their BID and RID columns later drive the employee
            // and business lookups, and their code and reference columns drive the endo lookup.
            DataSet journalDataSet = reco.GtalsaNixDataByPatientID(actorID);

            dsToMerge.Tables["Journal"].Merge(journalDataSet.Tables["Journal"], true, MissingSchemaAction.Ignore);

            dsToMerge.AcceptChanges();
        }

        // Multiple patients
        private void addPatientJournal(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // One query returns the Journal rows for all actors in the comma-separated string;
            // only the Journal table is committed.
            DataSet journalDataSet = reco.GtalsaNixDataForExport(actors);

            dsToMerge.Tables["Journal"].Merge(journalDataSet.Tables["Journal"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["Journal"].AcceptChanges();
        }

        // Multiple patients
        private void addPatientMaterialItem(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Material items are fetched for all actors at once into the MaterialItem table.
            DataSet journalDataSet = reco.GtalsaNixItemMaterialForExport(actors);
            dsToMerge.Tables["MaterialItem"].Merge(journalDataSet.Tables["MaterialItem"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["MaterialItem"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoBilder(string actors, ref DSData dsToMerge)
        {
            // Each kjo helper follows the same pattern: one fetch for all actors, a merge into the
            // table of the same name, and a commit of that table only.
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            DataSet kjoBilderDataSet = reco.GetkjoBilderForExport(actors);
            dsToMerge.Tables["kjoBilder"].Merge(kjoBilderDataSet.Tables["kjoBilder"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoBilder"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoDiverse(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Same pattern for kjoDiverse; its BID and RID values are gathered at the end of the
            // export.
            DataSet kjoDiverseDataSet = reco.GetkjoDiverseForExport(actors);
            dsToMerge.Tables["kjoDiverse"].Merge(kjoDiverseDataSet.Tables["kjoDiverse"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoDiverse"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoEval(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Same pattern for kjoEval.
            DataSet kjoEvalDataSet = reco.GetkjoEvalForExport(actors);
            dsToMerge.Tables["kjoEval"].Merge(kjoEvalDataSet.Tables["kjoEval"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoEval"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoFunksjon(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Same pattern for kjoFunksjon.
            DataSet kjoFunksjonDataSet = reco.GetkjoFunksjonForExport(actors);
            dsToMerge.Tables["kjoFunksjon"].Merge(kjoFunksjonDataSet.Tables["kjoFunksjon"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoFunksjon"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoKasus(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Same pattern for kjoKasus.
            DataSet kjoKasusDataSet = reco.GetkjoKasusForExport(actors);
            dsToMerge.Tables["kjoKasus"].Merge(kjoKasusDataSet.Tables["kjoKasus"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoKasus"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoKlinisk(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Same pattern for kjoKlinisk; kjoKlinisk1 below is a separate table with its own
            // fetch.
            DataSet kjoKliniskDataSet = reco.GetkjoKliniskForExport(actors);
            dsToMerge.Tables["kjoKlinisk"].Merge(kjoKliniskDataSet.Tables["kjoKlinisk"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoKlinisk"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoKlinisk1(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            DataSet kjoKlinisk1DataSet = reco.GetkjoKlinisk1ForExport(actors);
            dsToMerge.Tables["kjoKlinisk1"].Merge(kjoKlinisk1DataSet.Tables["kjoKlinisk1"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoKlinisk1"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoModell(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Same pattern for kjoModell.
            DataSet kjoModellDataSet = reco.GetkjoModellForExport(actors);
            dsToMerge.Tables["kjoModell"].Merge(kjoModellDataSet.Tables["kjoModell"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoModell"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoProfil(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Same pattern for kjoProfil.
            DataSet kjoProfilDataSet = reco.GetkjoProfilForExport(actors);
            dsToMerge.Tables["kjoProfil"].Merge(kjoProfilDataSet.Tables["kjoProfil"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoProfil"].AcceptChanges();
        }

        // Multiple patients
        private void addkjoRontgen(string actors, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Same pattern for kjoRontgen, the last of the kjo tables scanned by findAllEmployees
            // and findAllBusinesses.
            DataSet kjoRontgenDataSet = reco.GetkjoRontgenForExport(actors);
            dsToMerge.Tables["kjoRontgen"].Merge(kjoRontgenDataSet.Tables["kjoRontgen"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["kjoRontgen"].AcceptChanges();
        }

        #endregion bookingAndJournal

        #region periodicalRecalling

        // 1 patient
        private void addPatientRecall(int actorID, ref DSData dsToMerge)
        {
            RecallFetcher rf = new RecallFetcher();
            rf.LoginInfo = _loginInfo;

            // Recall settings
            DataSet recallSettingDataSet = rf.GetRecallSetupByPatientID(actorID);

            // One recall-setup fetch yields two tables, RecallSetting and RecallTimeDesires, and
            // both are merged and committed.
            dsToMerge.Tables["RecallSetting"].Merge(recallSettingDataSet.Tables["RecallSetting"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["RecallTimeDesires"].Merge(recallSettingDataSet.Tables["RecallTimeDesires"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["RecallSetting"].AcceptChanges();
            dsToMerge.Tables["RecallTimeDesires"].AcceptChanges();

            // Recall
            recallSettingDataSet = null;
            // The variable is reused for a second fetch. The Recall rows carry Employee_ID and
            // Business_ID, which the employee and business lookups read at the end.
            recallSettingDataSet = rf.GetRecallByPatientID(actorID);

            dsToMerge.Tables["Recall"].Merge(recallSettingDataSet.Tables["Recall"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["Recall"].AcceptChanges();
        }

        #endregion periodicalRecalling

        #region endo_trauma_periodontal

        // 1 patient
        private void addPatientEndo(ref DSData dsToMerge)
        {
            RecordFetcher rf = new RecordFetcher();
            rf.LoginInfo = _loginInfo;

            // findAllEndoID turns the qualifying Journal rows already in dsToMerge into a
            // comma-separated ID string; when none qualify, an empty string is passed on.
            DataTable dt = rf.GetEndoTable(findAllEndoID(ref dsToMerge));

            // The fetcher returns a bare DataTable here, so it is merged directly rather than
            // picked out of a DataSet by name.
            dsToMerge.Tables["Endo"].Merge(dt, true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        // 1 patient
        private void addPatientTraume(int actorID, ref DSData dsToMerge)
        {
            RecordFetcher reco = new RecordFetcher();
            reco.LoginInfo = _loginInfo;

            // Trauma data comes in two separate fetches for the same actor, one for TraumeU and
            // one for TraumeD.
            DataSet ds7 = reco.GetTraumeUTableByActorID(actorID);
            DataSet tr4 = reco.GetTraumeDTableByActorID(actorID);

            dsToMerge.Tables["TraumeU"].Merge(ds7.Tables["TraumeU"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["TraumeD"].Merge(tr4.Tables["TraumeD"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["TraumeU"].AcceptChanges();
            dsToMerge.Tables["TraumeD"].AcceptChanges();
        }

        // 1 patient
        private void addPatientPeriodontalEx(int actorID, ref DSData dsToMerge)
        {
            PeriodontalFetcher pf = new PeriodontalFetcher();
            pf.LoginInfo = _loginInfo;

            // The single ID is wrapped in a one-element list so that the same list-based
            // periodontal fetch serves both overloads.
            List<int> patients = new List<int>();
            patients.Add(actorID);

            DataSet periodontal = pf.GetPeriodontalByPatientID(patients);

            dsToMerge.Tables["PeriodontalEx"].Merge(periodontal.Tables["PeriodontalEx"], true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        // Multiple patients
        private void addPatientPeriodontalEx(List<int> actors, ref DSData dsToMerge)
        {
            PeriodontalFetcher pf = new PeriodontalFetcher();
            pf.LoginInfo = _loginInfo;

            // All actors go to the fetcher in one list, and only PeriodontalEx is committed.
            DataSet periodontal = pf.GetPeriodontalByPatientID(actors);

            dsToMerge.Tables["PeriodontalEx"].Merge(periodontal.Tables["PeriodontalEx"], true, MissingSchemaAction.Ignore);
            dsToMerge.Tables["PeriodontalEx"].AcceptChanges();
        }

        #endregion endo_trauma_periodontal

        #region mainTable

        private void addEmployeeTableData(ref DSData dsToMerge)
        {
            List<int> actorIDList;
            List<int> BIDList;

            // Two kinds of employee reference are gathered without duplicates from the tables
            // already merged: actor IDs and BID values. Both lists then go to the fetcher in one
            // call.
            findAllEmployees(ref dsToMerge, out actorIDList, out BIDList);

            EmployeeFetcher empFetcher = new EmployeeFetcher();
            empFetcher.LoginInfo = _loginInfo;
            DataSet ds = empFetcher.GetEmployeeDynamicByID(actorIDList, BIDList);

            dsToMerge.Tables["Employee"].Merge(ds.Tables["Employee"], true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        private void addBusinessTableData(ref DSData dsToMerge)
        {
            List<int> actorIDList;
            List<int> RIDList;

            // Business references are gathered the same way: actor IDs from Patient and Recall,
            // and RID values from Journal and the kjo tables.
            findAllBusinesses(ref dsToMerge, out actorIDList, out RIDList);

            BusinessFetcher busFetcher = new BusinessFetcher();
            busFetcher.LoginInfo = _loginInfo;
            DataSet ds = busFetcher.GetBusinessByID(actorIDList, RIDList);

            dsToMerge.Tables["Business"].Merge(ds.Tables["Business"], true, MissingSchemaAction.Ignore);
            dsToMerge.AcceptChanges();
        }

        private void SetActorCreationType(ref DSData ds)
        {
            // Every Patient row gets the Imported value, cast to short for the column; an empty
            // Patient table leaves nothing to change.
            for (int i = 0; i < ds.Tables["Patient"].Rows.Count; i++)
            {
                ds.Tables["Patient"].Rows[i]["CreationType"] = (short)ActorCreationType.Imported;
            }
        }

        #endregion mainTable

        #region helpFunctions

        // Helpfunctions
        // Patient

        private void findAllEmployees(ref DSData ds, out List<int> actorIDList, out List<int> BIDList)
        {
            // Both lists start empty. Every table read below must exist in DSData even when it
            // holds no rows, and each non-null ID cell must hold an int because of the direct
            // cast.
            actorIDList = new List<int>();
            BIDList = new List<int>();

            for (int i = 0; i < ds.Tables["Patient"].Rows.Count; i++)
            {
                if (ds.Tables["Patient"].Rows[i]["RespEmployee_ID"] != DBNull.Value)
                {
                    addIntToList(ref actorIDList, (int)ds.Tables["Patient"].Rows[i]["RespEmployee_ID"]);
                }
            }

            // Booking rows exist only if bookings were added, so in a multi-patient export without
            // the booking flag this loop does nothing.
            for (int i = 0; i < ds.Tables["Booking"].Rows.Count; i++)
            {
                if (ds.Tables["Booking"].Rows[i]["RespEmployee_ID"] != DBNull.Value)
                {
                    addIntToList(ref actorIDList, (int)ds.Tables["Booking"].Rows[i]["RespEmployee_ID"]);
                }
            }

            // Journal contributes BID values, which go to BIDList and not to actorIDList.
            for (int i = 0; i < ds.Tables["Journal"].Rows.Count; i++)
            {
                if (ds.Tables["Journal"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["Journal"].Rows[i]["BID"]);
                }
            }

            for (int i = 0; i < ds.Tables["Recall"].Rows.Count; i++)
            {
                if (ds.Tables["Recall"].Rows[i]["Employee_ID"] != DBNull.Value)
                {
                    addIntToList(ref actorIDList, (int)ds.Tables["Recall"].Rows[i]["Employee_ID"]);
                }
            }

            // Each Health row can add two IDs. A row with Employee_ID 4 and SignEmployee_ID 4 adds
            // 4 only once, because addIntToList skips duplicates.
            for (int i = 0; i < ds.Tables["Health"].Rows.Count; i++)
            {
                if (ds.Tables["Health"].Rows[i]["Employee_ID"] != DBNull.Value)
                {
                    addIntToList(ref actorIDList, (int)ds.Tables["Health"].Rows[i]["Employee_ID"]);
                }

                if (ds.Tables["Health"].Rows[i]["SignEmployee_ID"] != DBNull.Value)
                {
                    addIntToList(ref actorIDList, (int)ds.Tables["Health"].Rows[i]["SignEmployee_ID"]);
                }
            }

            // The kjo tables are filled only by the multi-patient export; in a single-patient
            // export they are empty and these loops add nothing.
            for (int i = 0; i < ds.Tables["kjoBilder"].Rows.Count; i++)
            {
                if (ds.Tables["kjoBilder"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoBilder"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoDiverse"].Rows.Count; i++)
            {
                if (ds.Tables["kjoDiverse"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoDiverse"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoEval"].Rows.Count; i++)
            {
                if (ds.Tables["kjoEval"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoEval"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoFunksjon"].Rows.Count; i++)
            {
                if (ds.Tables["kjoFunksjon"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoFunksjon"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoKasus"].Rows.Count; i++)
            {
                if (ds.Tables["kjoKasus"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoKasus"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoKlinisk"].Rows.Count; i++)
            {
                if (ds.Tables["kjoKlinisk"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoKlinisk"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoKlinisk1"].Rows.Count; i++)
            {
                if (ds.Tables["kjoKlinisk1"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoKlinisk1"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoModell"].Rows.Count; i++)
            {
                if (ds.Tables["kjoModell"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoModell"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoProfil"].Rows.Count; i++)
            {
                if (ds.Tables["kjoProfil"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoProfil"].Rows[i]["BID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoRontgen"].Rows.Count; i++)
            {
                if (ds.Tables["kjoRontgen"].Rows[i]["BID"] != DBNull.Value)
                {
                    addIntToList(ref BIDList, (int)ds.Tables["kjoRontgen"].Rows[i]["BID"]);
                }
            }
        }

        private void findAllBusinesses(ref DSData ds, out List<int> actorIDList, out List<int> RIDList)
        {
            // Same shape as findAllEmployees: RID values go to RIDList, and business actor IDs go
            // to actorIDList, both without duplicates.
            actorIDList = new List<int>();
            RIDList = new List<int>();

            for (int i = 0; i < ds.Tables["Journal"].Rows.Count; i++)
            {
                if (ds.Tables["Journal"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["Journal"].Rows[i]["RID"]);
                }
            }

            // The patient's responsible business is stored as an actor ID.
            for (int i = 0; i < ds.Tables["Patient"].Rows.Count; i++)
            {
                if (ds.Tables["Patient"].Rows[i]["RespBusiness_ID"] != DBNull.Value)
                {
                    addIntToList(ref actorIDList, (int)ds.Tables["Patient"].Rows[i]["RespBusiness_ID"]);
                }
            }

            // Recall rows are present only when the recall option ran; otherwise the table is
            // empty and this loop adds nothing.
            for (int i = 0; i < ds.Tables["Recall"].Rows.Count; i++)
            {
                if (ds.Tables["Recall"].Rows[i]["Business_ID"] != DBNull.Value)
                {
                    addIntToList(ref actorIDList, (int)ds.Tables["Recall"].Rows[i]["Business_ID"]);
                }
            }

            // Each kjo table contributes its RID column, using the same null check and int cast as
            // the Journal loop.
            for (int i = 0; i < ds.Tables["kjoBilder"].Rows.Count; i++)
            {
                if (ds.Tables["kjoBilder"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoBilder"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoDiverse"].Rows.Count; i++)
            {
                if (ds.Tables["kjoDiverse"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoDiverse"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoEval"].Rows.Count; i++)
            {
                if (ds.Tables["kjoEval"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoEval"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoFunksjon"].Rows.Count; i++)
            {
                if (ds.Tables["kjoFunksjon"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoFunksjon"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoKasus"].Rows.Count; i++)
            {
                if (ds.Tables["kjoKasus"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoKasus"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoKlinisk"].Rows.Count; i++)
            {
                if (ds.Tables["kjoKlinisk"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoKlinisk"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoKlinisk1"].Rows.Count; i++)
            {
                if (ds.Tables["kjoKlinisk1"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoKlinisk1"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoModell"].Rows.Count; i++)
            {
                if (ds.Tables["kjoModell"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoModell"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoProfil"].Rows.Count; i++)
            {
                if (ds.Tables["kjoProfil"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoProfil"].Rows[i]["RID"]);
                }
            }
            for (int i = 0; i < ds.Tables["kjoRontgen"].Rows.Count; i++)
            {
                if (ds.Tables["kjoRontgen"].Rows[i]["RID"] != DBNull.Value)
                {
                    addIntToList(ref RIDList, (int)ds.Tables["kjoRontgen"].Rows[i]["RID"]);
                }
            }
        }

        private List<int> findAllCustomers(DSData ds)
        {
            // Collects the distinct RefTBID values of Journal rows whose Kode equals either
            // constant below, reading both columns through NotDBNullInt instead of a direct cast.
            List<int> customersID = new List<int>();

            int PatientCodeL = 22150;
            int PatientCodeR = 22805;

            for (int i = 0; i < ds.Tables["Journal"].Rows.Count; i++)
            {
                // Kode is read once for each constant; a row matching either one adds its RefTBID.
                if (OPUS.General.Functions.NotDBNullInt(ds.Tables["Journal"].Rows[i]["Kode"]) == PatientCodeL || OPUS.General.Functions.NotDBNullInt(ds.Tables["Journal"].Rows[i]["Kode"]) == PatientCodeR)
                {
                    addIntToList(ref customersID, OPUS.General.Functions.NotDBNullInt(ds.Tables["Journal"].Rows[i]["RefTBID"]));
                }
            }

            return customersID;
        }

        private string findAllEndoID(ref DSData ds)
        {

            // Unlike the employee and business lookups, this list is not de-duplicated: two
            // Journal rows that both point at REFTBID 7 give "7, 7".
            StringBuilder sb = new StringBuilder();

            for (int i = 0; i < ds.Tables["Journal"].Rows.Count; i++)
            {
                // A row counts only if KODE is not null, KODE equals 29400 and the REFTBID text is
                // not empty; rows failing any test are skipped.
                if (ds.Tables["Journal"].Rows[i]["KODE"] != DBNull.Value &&
                        OPUS.General.Functions.NotDBNullInt(ds.Tables["Journal"].Rows[i]["KODE"]) == 29400 &&
                            ds.Tables["Journal"].Rows[i]["REFTBID"].ToString() != "")
                {
                    // The same separator rule as GetActorsString: ", " goes before every ID except
                    // the first.
                    if (sb.Length > 0)
                    {
                        sb.Append(", " + ds.Tables["Journal"].Rows[i]["REFTBID"].ToString());
                    }
                    else
                    {
                        sb.Append(ds.Tables["Journal"].Rows[i]["REFTBID"].ToString());
                    }
                }
            }

            return sb.ToString();
        }

        private void addIntToList(ref List<int> list, int integer)
        {
            // A linear Contains check keeps each value once: adding 7 to [3, 7] changes nothing,
            // and adding 9 gives [3, 7, 9].
            if(list.Contains(integer))
            {
                return;
            }

            list.Add(integer);
        }

        #endregion helpFunctions

        #endregion getDataAux
    }
}
