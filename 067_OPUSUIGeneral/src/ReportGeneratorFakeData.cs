/*
 * Builds an in-memory DataSet of six hard-coded tables (Patient, Medicin, Employee, Appointment,
 * DentalRecord, Treatment) so a report can run without a database. GetDataSet drives the work in a
 * fixed order: CreateDataSet builds the empty schema, GetData fills each table with rows, and
 * SetTablesRelations adds primary keys and parent-child relations, all through the shared
 * DataSetToUse member. Each table has a CreateDataTable_ method that defines its columns with
 * display metadata in ExtendedProperties, and a LoadDataTable_ method that adds its rows. GetData
 * and SetTablesRelations look each table up by name and skip it when it is absent, and every catch
 * block traces the error and shows it in a message box.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Diagnostics;
using System.Windows.Forms;
using DataFetcher = OPUS.UI.General.DataFetcher;


namespace OPUS.UI.General
{
    /// <summary>
    /// Class Helpers.ReportGeneratorFakeData inherits ReportGenerator.DataFetcher.
    /// 
    /// This class is used for reports that will not use data from the DB.
    /// We placed it here in this library to be used as gobal class with any reports inherits ReportGenerator.DataFetcher.
    /// This class is for building fake data.
    /// 
    /// Members:
    /// - GetDataSet() Build and get the dataset for the use of the report.
    /// - CreateDataSet() Create a fake dataset.
    /// - GetData() Fill fake dataset with data.
    /// - CreateDataTable_TableName() Create table for the table TableName in fake dataset.
    /// - LoadDataTable_TableName() Load table with data.
    /// - SetTableMapArray() Set the helping tables (lookup table) to the array.
    /// - SetTablesRelations() Set the relations between the tables in the dataset (referenial integrity).
    /// </summary>
    internal class ReportGeneratorFakeData : DataFetcher
    {
        /// <summary>
        /// Default constructor.
        /// </summary>
        public ReportGeneratorFakeData()
        {
        }
        /// <summary>
        /// Build and get the dataset for the use of the report.
        /// </summary>
        /// <returns>DataSet</returns>
        /// ----------------------------------------------------------------------
        public DataSet GetDataSet()
        {
            // The order matters: DataSetToUse is set by CreateDataSet before GetData and
            // SetTablesRelations read it, and rows are loaded before relations are added, so when
            // each foreign key constraint is created the rows already in the child table are
            // checked against their parent keys. The method returns whatever DataSetToUse holds
            // after these steps.
            try
            {
                // Create fake dataset.
                DataSetToUse = CreateDataSet();
                // Set helping tables array (lookup table).
                this.SetTableMapArray();
                // Fill fake dataset with data.
                this.GetData();
                // Set dataset tables relations.
                this.SetTablesRelations();
                // Return dataset.
                return DataSetToUse;
            }
            catch (Exception exc)
            {
                // The loader, mapping and relation methods each show their own message box before
                // rethrowing, so an error from one of them is reported twice, once there and once
                // here, before it is thrown on to the caller.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName, 
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Create a fake dataset.
        /// </summary>
        /// <returns>DataSet</returns>
        /// ----------------------------------------------------------------------
        static DataSet CreateDataSet()
        {
            DataSet dataSet = null;

            try
            {
                // The set is named FakeDataSet, and the tables are added in a fixed order, so when
                // all six succeed Tables indexes 0 to 5 hold Patient, Medicin, Employee,
                // Appointment, DentalRecord and Treatment.
                dataSet = new DataSet("FakeDataSet");

                DataTable dataTableToUse = null;
                // Create Patient table.
                dataTableToUse = CreateDataTable_Patient();
                // A Create method returns null when building its columns failed, after showing the
                // error itself, so this check leaves that table out instead of passing null to
                // Tables.Add; GetData and SetTablesRelations then find no table by that name.
                if (dataTableToUse != null)
                    dataSet.Tables.Add(dataTableToUse);
                // Create Medicin table.
                dataTableToUse = CreateDataTable_Medicin();
                if (dataTableToUse != null)
                    dataSet.Tables.Add(dataTableToUse);
                // Create Employee table.
                dataTableToUse = CreateDataTable_Employee();
                if (dataTableToUse != null)
                    dataSet.Tables.Add(dataTableToUse);
                // Create Appointment table.
                dataTableToUse = CreateDataTable_Appointment();
                if (dataTableToUse != null)
                    dataSet.Tables.Add(dataTableToUse);
                // Create DentalRecord table.
                dataTableToUse = CreateDataTable_DentalRecord();
                if (dataTableToUse != null)
                    dataSet.Tables.Add(dataTableToUse);
                // Create Treatment table.
                dataTableToUse = CreateDataTable_Treatment();
                if (dataTableToUse != null)
                    dataSet.Tables.Add(dataTableToUse);

                // All six tables are added here. Later
                // steps look up every table by name and skip any that is not in the set.
                return dataSet;
            }
            catch (Exception exc)
            {
                // The Create methods catch their own exceptions and return null, so only a failure
                // from the DataSet constructor or from Tables.Add reaches this handler.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName, 
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Fill fake dataset with data.
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        void GetData()
        {
            // DataTableCollection's string indexer returns null for a name that is not present,
            // and the checks below rely on that to skip any table left out by CreateDataSet. No
            // relations exist yet at this point, so the load order does not trigger any constraint
            // checks.
            DataTable dataTableToFill = null;

            dataTableToFill = DataSetToUse.Tables["Patient"];
            if (dataTableToFill != null)
                LoadDataTable_Patient(dataTableToFill);

            dataTableToFill = DataSetToUse.Tables["Medicin"];
            if (dataTableToFill != null)
                LoadDataTable_Medicin(dataTableToFill);

            dataTableToFill = DataSetToUse.Tables["Employee"];
            if (dataTableToFill != null)
                LoadDataTable_Employee(dataTableToFill);

            dataTableToFill = DataSetToUse.Tables["Appointment"];
            if (dataTableToFill != null)
                LoadDataTable_Appointment(dataTableToFill);

            // DentalRecord and Treatment are filled as plain, independent loads here; the
            // DentalRecordToTreatment relation that ties them together is added only later, in
            // SetTablesRelations.
            dataTableToFill = DataSetToUse.Tables["DentalRecord"];
            if (dataTableToFill != null)
                LoadDataTable_DentalRecord(dataTableToFill);

            dataTableToFill = DataSetToUse.Tables["Treatment"];
            if (dataTableToFill != null)
                LoadDataTable_Treatment(dataTableToFill);
        }
        /// <summary>
        /// Create Patient table.
        /// </summary>
        /// <returns>DataTable</returns>
        /// ----------------------------------------------------------------------
        static DataTable CreateDataTable_Patient()
        {
            // dataTable is declared outside the try so the catch can reset it to null;
            // CreateDataSet treats a null return as a table to leave out of the set.
            DataTable dataTable = null;

            try
            {
                // The DataTable name is the key every later lookup uses, so it must match the
                // strings in GetData, SetTableMapArray and SetTablesRelations exactly.
                dataTable = new DataTable("Patient");

                // Table-level ExtendedProperties carry metadata for whatever consumes the dataset:
                // Name holds a display label that can differ from the DataTable name, and Checked
                // is a boolean flag, true for Patient and Medicin and false for the other four
                // tables.
                dataTable.ExtendedProperties.Add("Name", "Patient");
                dataTable.ExtendedProperties.Add("Checked", true);

                DataColumn dataColumn = null;

                // PatientID column.
                dataColumn = new DataColumn("PatientID", typeof(System.Int32));
                // The key column carries only the Hidden flag, with no Name or Description
                // entries. It cannot be null, and SetTablesRelations later makes it the primary
                // key and the parent column of the four relations that start at Patient.
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // Name column.
                dataColumn = new DataColumn("Name", typeof(System.String));
                // Column-level ExtendedProperties use the same Name, Description and Checked keys
                // as the table. The property collection is a Hashtable, so adding the same key
                // twice to one column would throw.
                dataColumn.ExtendedProperties.Add("Name", "Namn");
                dataColumn.ExtendedProperties.Add("Description", "Patientens namn");
                dataColumn.ExtendedProperties.Add("Checked", true);
                // Name has no DefaultValue, so a row added without setting it fails in Rows.Add
                // with a NoNullAllowedException.
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // BirthDate column.
                dataColumn = new DataColumn("BirthDate", typeof(System.DateTime));
                dataColumn.ExtendedProperties.Add("Name", "Födelsedatum");
                dataColumn.ExtendedProperties.Add("Description", "Födelsedatum");
                dataColumn.ExtendedProperties.Add("Checked", true);
                // DateTime.Today is read once, when the column is built, and NewRow copies that
                // date into each new row; it only shows in a row whose BirthDate is left unset,
                // because the loader below sets it on every row.
                dataColumn.DefaultValue = DateTime.Today;
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // Sex column.
                dataColumn = new DataColumn("Sex", typeof(System.Int32));
                // Sex is an integer column that may not be null and has no default; the rows
                // loaded here use the values 1 and 2. Unlike Name and BirthDate, it is flagged
                // Checked false.
                dataColumn.ExtendedProperties.Add("Name", "Kön");
                dataColumn.ExtendedProperties.Add("Description", "Kön");
                dataColumn.ExtendedProperties.Add("Checked", false);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // Phone column.
                dataColumn = new DataColumn("Phone", typeof(System.String));
                dataColumn.ExtendedProperties.Add("Name", "Telefon");
                dataColumn.ExtendedProperties.Add("Description", "Telefonnummer");
                dataColumn.ExtendedProperties.Add("Checked", false);
                // Phone is the only nullable column in Patient; the other four columns reject
                // DBNull.
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);
            }
            catch (Exception exc)
            {
                // On any failure the partly built table is dropped: the error is traced and shown,
                // and null is returned instead of rethrowing, so CreateDataSet carries on without
                // a Patient table.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                dataTable = null;
            }
            return dataTable;
        }
        /// <summary>
        /// Load Patient table with data.
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        static void LoadDataTable_Patient(DataTable dataTable)
        {
            try
            {
                // After all rows are added, AcceptChanges marks them Unchanged, so RowState reads
                // Unchanged rather than Added and GetChanges on the table returns nothing.
                DataRow dataRow = null;
                // recIndex supplies the key and is post-incremented, so the five rows get
                // PatientID 1 through 5 in the order they are added. Those are the values that the
                // Patient_ID columns of the other tables point to.
                Int32 recIndex = 1;

                // First record.
                dataRow = dataTable.NewRow();
                dataRow["PatientID"] = recIndex++;
                dataRow["Name"] = "Alva Testsson";
                dataRow["BirthDate"] = new DateTime(1965, 12, 1);
                dataRow["Sex"] = 1;
                dataRow["Phone"] = "12345";
                // Rows.Add enforces AllowDBNull, so each non-nullable column has to be set before
                // this call.
                dataTable.Rows.Add(dataRow);

                // Second record.
                dataRow = dataTable.NewRow();
                dataRow["PatientID"] = recIndex++;
                dataRow["Name"] = "Bo Provsson";
                dataRow["BirthDate"] = new DateTime(1973, 12, 4);
                dataRow["Sex"] = 1;
                dataRow["Phone"] = "25443";
                dataTable.Rows.Add(dataRow);

                // Third record.
                dataRow = dataTable.NewRow();
                dataRow["PatientID"] = recIndex++;
                dataRow["Name"] = "Cilla Exempelsson";
                dataRow["BirthDate"] = new DateTime(1950, 12, 29);
                dataRow["Sex"] = 2;
                dataRow["Phone"] = "37542";
                dataTable.Rows.Add(dataRow);

                // Fourth record.
                dataRow = dataTable.NewRow();
                dataRow["PatientID"] = recIndex++;
                dataRow["Name"] = "Dan Testman";
                dataRow["BirthDate"] = new DateTime(1967, 12, 13);
                dataRow["Sex"] = 1;
                dataRow["Phone"] = "41675";
                dataTable.Rows.Add(dataRow);

                // Fifth record.
                dataRow = dataTable.NewRow();
                dataRow["PatientID"] = recIndex++;
                dataRow["Name"] = "Eva Provman";
                dataRow["BirthDate"] = new DateTime(1955, 12, 21);
                dataRow["Sex"] = 2;
                dataRow["Phone"] = "53854";
                dataTable.Rows.Add(dataRow);

                // Accept changes.
                dataTable.AcceptChanges();
            }
            catch (Exception exc)
            {
                // Unlike the Create methods, a loader rethrows after showing the error, so a
                // failure here ends GetDataSet, which shows the message again. Rows added before
                // the failure stay in the table.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Create Medicin table.
        /// </summary>
        /// <returns>DataTable</returns>
        /// ----------------------------------------------------------------------
        static DataTable CreateDataTable_Medicin()
        {
            DataTable dataTable = null;

            try
            {
                // Medicin follows the same pattern as Patient, plus a nullable Patient_ID column
                // that links each medicine to a patient.
                dataTable = new DataTable("Medicin");

                dataTable.ExtendedProperties.Add("Name", "Medicin");
                dataTable.ExtendedProperties.Add("Checked", true);

                DataColumn dataColumn = null;

                // MedicinID column.
                dataColumn = new DataColumn("MedicinID", typeof(System.Int32));
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // Name column.
                dataColumn = new DataColumn("Name", typeof(System.String));
                dataColumn.ExtendedProperties.Add("Name", "Namn");
                dataColumn.ExtendedProperties.Add("Description", "Medicinens namn");
                dataColumn.ExtendedProperties.Add("Checked", true);
                // In this table Name is the only column with an explicit Hidden entry of false;
                // Strength and Quantity carry no Hidden key at all.
                dataColumn.ExtendedProperties.Add("Hidden", false);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // Strength column.
                dataColumn = new DataColumn("Strength", typeof(System.String));
                // Strength and Quantity hold numbers as strings, so sorting or comparing them is
                // textual: "10" orders before "5".
                dataColumn.ExtendedProperties.Add("Name", "Styrka");
                dataColumn.ExtendedProperties.Add("Description", "Medicinens styrka");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);

                // Quantity column.
                dataColumn = new DataColumn("Quantity", typeof(System.String));
                // Quantity has no Description entry, so looking that key up on this column yields
                // null.
                dataColumn.ExtendedProperties.Add("Name", "Mängd");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);

                // Patient_ID column.
                dataColumn = new DataColumn("Patient_ID", typeof(System.Int32));
                // Patient_ID is hidden and nullable, so a Medicin row need not belong to a
                // patient. It becomes the child column of PatientToMedicin, which requires any
                // non-null value to match a PatientID.
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);
            }
            catch (Exception exc)
            {
                // As with Patient, a failure drops the table. SetTablesRelations then finds no
                // Medicin table and skips PatientToMedicin.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                dataTable = null;
            }
            return dataTable;
        }
        /// <summary>
        /// Load Medicin table with data.
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        static void LoadDataTable_Medicin(DataTable dataTable)
        {
            try
            {
                DataRow dataRow = null;
                // Each table numbers its own keys from 1, so MedicinID values 1 to 5 overlap the
                // PatientID values. Rows in different tables are linked only through the relation
                // columns, not by equal key numbers.
                Int32 recIndex = 1;

                // First record.
                dataRow = dataTable.NewRow();
                dataRow["MedicinID"] = recIndex++;
                dataRow["Name"] = "Name 1";
                dataRow["Strength"] = "10";
                dataRow["Quantity"] = "1";
                // The first two rows point at patient 1 and the third at patient 2, so Patient row
                // 1 has two Medicin child rows through PatientToMedicin.
                dataRow["Patient_ID"] = 1;
                dataTable.Rows.Add(dataRow);

                // Second record.
                dataRow = dataTable.NewRow();
                dataRow["MedicinID"] = recIndex++;
                dataRow["Name"] = "Name 2";
                dataRow["Strength"] = "20";
                dataRow["Quantity"] = "2";
                dataRow["Patient_ID"] = 1;
                dataTable.Rows.Add(dataRow);

                // Third record.
                dataRow = dataTable.NewRow();
                dataRow["MedicinID"] = recIndex++;
                dataRow["Name"] = "Name 3";
                dataRow["Strength"] = "5";
                dataRow["Quantity"] = "3";
                dataRow["Patient_ID"] = 2;
                dataTable.Rows.Add(dataRow);

                // Fourth record.
                dataRow = dataTable.NewRow();
                dataRow["MedicinID"] = recIndex++;
                dataRow["Name"] = "Name 4";
                dataRow["Strength"] = "10";
                dataRow["Quantity"] = "4";
                // DBNull leaves the last two rows without a patient. A foreign key constraint does
                // not check rows whose child column is null, so these rows pass when the relation
                // is added.
                dataRow["Patient_ID"] = DBNull.Value;
                dataTable.Rows.Add(dataRow);

                // Fifth record.
                dataRow = dataTable.NewRow();
                dataRow["MedicinID"] = recIndex++;
                dataRow["Name"] = "Name 5";
                dataRow["Strength"] = "25";
                dataRow["Quantity"] = "5";
                dataRow["Patient_ID"] = DBNull.Value;
                dataTable.Rows.Add(dataRow);

                // Accept changes.
                dataTable.AcceptChanges();
            }
            catch (Exception exc)
            {
                // A loader failure propagates out of GetData, so SetTablesRelations never runs and
                // no keys or relations are added.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Create Employee table.
        /// </summary>
        /// <returns>DataTable</returns>
        /// ----------------------------------------------------------------------
        static DataTable CreateDataTable_Employee()
        {
            DataTable dataTable = null;

            try
            {
                dataTable = new DataTable("Employee");

                // Employee's display label differs from its table name, and the table is flagged
                // Checked false.
                dataTable.ExtendedProperties.Add("Name", "Behandlare");
                dataTable.ExtendedProperties.Add("Checked", false);

                DataColumn dataColumn = null;

                // EmployeeID column.
                dataColumn = new DataColumn("EmployeeID", typeof(System.Int32));
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // Name column.
                dataColumn = new DataColumn("Name", typeof(System.String));
                dataColumn.ExtendedProperties.Add("Name", "Namn");
                dataColumn.ExtendedProperties.Add("Description", "Behandlarens namn");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.ExtendedProperties.Add("Hidden", false);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // BirthDate column.
                dataColumn = new DataColumn("BirthDate", typeof(System.DateTime));
                dataColumn.ExtendedProperties.Add("Name", "Födelsedatum");
                dataColumn.ExtendedProperties.Add("Description", "Födelsedatum");
                // This BirthDate is unchecked, unlike the Patient column of the same name, and it
                // also defaults to the date on which the column is built.
                dataColumn.ExtendedProperties.Add("Checked", false);
                dataColumn.AllowDBNull = false;
                dataColumn.DefaultValue = DateTime.Today;
                dataTable.Columns.Add(dataColumn);

                // Title column.
                dataColumn = new DataColumn("Title", typeof(System.String));
                dataColumn.ExtendedProperties.Add("Name", "Titel");
                dataColumn.ExtendedProperties.Add("Description", "Yrkestitel");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);

                // Phone column.
                dataColumn = new DataColumn("Phone", typeof(System.String));
                dataColumn.ExtendedProperties.Add("Name", "Telefon");
                dataColumn.ExtendedProperties.Add("Description", "Telefonnummer");
                dataColumn.ExtendedProperties.Add("Checked", false);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);

                // Patient_ID column.
                dataColumn = new DataColumn("Patient_ID", typeof(System.Int32));
                // Employee links to a patient through a nullable Patient_ID, which is the child
                // column of PatientToEmployee.
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);
            }
            catch (Exception exc)
            {
                // Same fallback as the other Create methods: Employee is then left out, and
                // SetTablesRelations skips PatientToEmployee because the table lookup returns
                // null.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                dataTable = null;
            }
            return dataTable;
        }
        /// <summary>
        /// Load Employee table with data.
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        static void LoadDataTable_Employee(DataTable dataTable)
        {
            try
            {
                DataRow dataRow = null;
                Int32 recIndex = 1;

                // First record.
                dataRow = dataTable.NewRow();
                dataRow["EmployeeID"] = recIndex++;
                dataRow["Name"] = "Filip Demosson";
                dataRow["BirthDate"] = new DateTime(1965, 12, 1);
                dataRow["Title"] = "Tandläkare";
                dataRow["Phone"] = "65466";
                // Across the four rows Patient_ID is 1, DBNull, 3 and 3, so patient 3 has two
                // Employee child rows and the second employee has no parent. Every non-null value
                // is a PatientID that LoadDataTable_Patient added, which the constraint requires.
                dataRow["Patient_ID"] = 1;
                dataTable.Rows.Add(dataRow);

                // Second record.
                dataRow = dataTable.NewRow();
                dataRow["EmployeeID"] = recIndex++;
                dataRow["Name"] = "Greta Demosson";
                dataRow["BirthDate"] = new DateTime(1973, 12, 4);
                dataRow["Title"] = "Tandläkare";
                dataRow["Phone"] = "43353";
                dataRow["Patient_ID"] = DBNull.Value;
                dataTable.Rows.Add(dataRow);

                // Third record.
                dataRow = dataTable.NewRow();
                dataRow["EmployeeID"] = recIndex++;
                dataRow["Name"] = "Hugo Demosson";
                dataRow["BirthDate"] = new DateTime(1950, 12, 29);
                dataRow["Title"] = "Tandläkare";
                dataRow["Phone"] = "14872";
                dataRow["Patient_ID"] = 3;
                dataTable.Rows.Add(dataRow);

                // Fourth record.
                dataRow = dataTable.NewRow();
                dataRow["EmployeeID"] = recIndex++;
                dataRow["Name"] = "Ida Provare";
                dataRow["BirthDate"] = new DateTime(1967, 12, 13);
                dataRow["Title"] = "Tandhygienist";
                dataRow["Phone"] = "66666";
                dataRow["Patient_ID"] = 3;
                dataTable.Rows.Add(dataRow);

                // Accept changes.
                dataTable.AcceptChanges();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Create Appointment table.
        /// </summary>
        /// <returns>DataTable</returns>
        /// ----------------------------------------------------------------------
        static DataTable CreateDataTable_Appointment()
        {
            DataTable dataTable = null;

            try
            {
                dataTable = new DataTable("Appointment");

                dataTable.ExtendedProperties.Add("Name", "Möte");
                dataTable.ExtendedProperties.Add("Checked", false);

                DataColumn dataColumn = null;

                // AppointmentID column.
                dataColumn = new DataColumn("AppointmentID", typeof(System.Int32));
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // BookingDate column.
                dataColumn = new DataColumn("BookingDate", typeof(System.DateTime));
                dataColumn.ExtendedProperties.Add("Name", "Bokningsdatum");
                dataColumn.ExtendedProperties.Add("Description", "Bokningsdatum");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.AllowDBNull = false;
                // BookingDate may not be null and defaults to the date on which the column is
                // built; each loaded row sets it explicitly.
                dataColumn.DefaultValue = DateTime.Today;
                dataTable.Columns.Add(dataColumn);

                // Length column.
                dataColumn = new DataColumn("Length", typeof(System.Int32));
                // Length is an Int32, so the loaded values 15 and 30 compare numerically, unlike
                // the string columns in Medicin.
                dataColumn.ExtendedProperties.Add("Name", "Längd");
                dataColumn.ExtendedProperties.Add("Description", "Behandlingslängd");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);

                // Patient_ID column.
                dataColumn = new DataColumn("Patient_ID", typeof(System.Int32));
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);
            }
            catch (Exception exc)
            {
                // A failure here leaves Appointment out, and SetTablesRelations then skips
                // PatientToAppointment.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                dataTable = null;
            }
            return dataTable;
        }
        /// <summary>
        /// Load Appointment table with data.
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        static void LoadDataTable_Appointment(DataTable dataTable)
        {
            try
            {
                DataRow dataRow = null;
                Int32 recIndex = 1;

                // First record.
                dataRow = dataTable.NewRow();
                dataRow["AppointmentID"] = recIndex++;
                dataRow["BookingDate"] = new DateTime(1965, 12, 1);
                dataRow["Length"] = 15;
                // The rows point at patients 3, 2 and 4, one appointment each. Patients 1 and 5
                // have none, so their GetChildRows result through PatientToAppointment is empty.
                dataRow["Patient_ID"] = 3;
                dataTable.Rows.Add(dataRow);

                // Second record.
                dataRow = dataTable.NewRow();
                dataRow["AppointmentID"] = recIndex++;
                dataRow["BookingDate"] = new DateTime(1973, 12, 4);
                dataRow["Length"] = 30;
                dataRow["Patient_ID"] = 2;
                dataTable.Rows.Add(dataRow);

                // Third record.
                dataRow = dataTable.NewRow();
                dataRow["AppointmentID"] = recIndex++;
                dataRow["BookingDate"] = new DateTime(1950, 12, 29);
                dataRow["Length"] = 15;
                dataRow["Patient_ID"] = 4;
                dataTable.Rows.Add(dataRow);

                // Accept changes.
                dataTable.AcceptChanges();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Create DentalRecord table.
        /// </summary>
        /// <returns>DataTable</returns>
        /// ----------------------------------------------------------------------
        static DataTable CreateDataTable_DentalRecord()
        {
            DataTable dataTable = null;

            try
            {
                // DentalRecord is both a child of Patient and the parent of Treatment, so it holds
                // two linking columns: its own DentalRecordID and a nullable Patient_ID.
                dataTable = new DataTable("DentalRecord");

                dataTable.ExtendedProperties.Add("Name", "Journal");
                dataTable.ExtendedProperties.Add("Checked", false);

                DataColumn dataColumn = null;

                // DentalRecordID column.
                dataColumn = new DataColumn("DentalRecordID", typeof(System.Int32));
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // RecordDate column.
                dataColumn = new DataColumn("RecordDate", typeof(System.DateTime));
                dataColumn.ExtendedProperties.Add("Name", "Journaldatum");
                dataColumn.ExtendedProperties.Add("Description", "Journalanteckningsdatum");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.AllowDBNull = false;
                dataColumn.DefaultValue = DateTime.Today;
                dataTable.Columns.Add(dataColumn);

                // Treatment column.
                dataColumn = new DataColumn("Treatment", typeof(System.String));
                // This string column only shares its name with the Treatment table; no relation
                // uses it, and Treatment rows are matched by DentalRecordID.
                dataColumn.ExtendedProperties.Add("Name", "Behandling");
                dataColumn.ExtendedProperties.Add("Description", "Behandling");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);

                // Patient_ID column.
                dataColumn = new DataColumn("Patient_ID", typeof(System.Int32));
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);
            }
            catch (Exception exc)
            {
                // A failure here leaves DentalRecord out, and SetTablesRelations then skips
                // PatientToDentalRecord.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                dataTable = null;
            }
            return dataTable;
        }
        /// <summary>
        /// Load DentalRecord table with data.
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        static void LoadDataTable_DentalRecord(DataTable dataTable)
        {
            try
            {
                DataRow dataRow = null;
                Int32 recIndex = 1;

                // First record.
                dataRow = dataTable.NewRow();
                dataRow["DentalRecordID"] = recIndex++;
                dataRow["RecordDate"] = new DateTime(1965, 12, 1);
                dataRow["Treatment"] = "Rotfyllning";
                // Patient_ID values are 1, 2 and 5, and each is a loaded PatientID, so adding
                // PatientToDentalRecord finds a parent for every row.
                dataRow["Patient_ID"] = 1;
                dataTable.Rows.Add(dataRow);

                // Second record.
                dataRow = dataTable.NewRow();
                // Record 1 is the parent of the first two Treatment rows and record 2 of the
                // third; record 3 has no treatments.
                dataRow["DentalRecordID"] = recIndex++;
                dataRow["RecordDate"] = new DateTime(1973, 12, 4);
                dataRow["Treatment"] = "Extraktion";
                dataRow["Patient_ID"] = 2;
                dataTable.Rows.Add(dataRow);

                // Third record.
                dataRow = dataTable.NewRow();
                dataRow["DentalRecordID"] = recIndex++;
                dataRow["RecordDate"] = new DateTime(1950, 12, 29);
                dataRow["Treatment"] = "Amalgam";
                dataRow["Patient_ID"] = 5;
                dataTable.Rows.Add(dataRow);

                // Accept changes.
                dataTable.AcceptChanges();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Create Treatment table.
        /// </summary>
        /// <returns>DataTable</returns>
        /// ----------------------------------------------------------------------
        static DataTable CreateDataTable_Treatment()
        {
            DataTable dataTable = null;

            try
            {
                // Treatment is the only table that links to DentalRecord rather than to Patient.
                dataTable = new DataTable("Treatment");

                dataTable.ExtendedProperties.Add("Name", "Behandling");
                dataTable.ExtendedProperties.Add("Checked", false);

                DataColumn dataColumn = null;

                // TreatmentID column.
                dataColumn = new DataColumn("TreatmentID", typeof(System.Int32));
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // Name column.
                dataColumn = new DataColumn("Name", typeof(System.String));
                dataColumn.ExtendedProperties.Add("Name", "Namn");
                dataColumn.ExtendedProperties.Add("Description", "Behandlingsnamn");
                dataColumn.ExtendedProperties.Add("Checked", true);
                dataColumn.AllowDBNull = false;
                dataTable.Columns.Add(dataColumn);

                // DentalRecord_ID column.
                dataColumn = new DataColumn("DentalRecord_ID", typeof(System.Int32));
                // DentalRecord_ID is hidden and nullable and becomes the child column of
                // DentalRecordToTreatment.
                dataColumn.ExtendedProperties.Add("Hidden", true);
                dataColumn.AllowDBNull = true;
                dataTable.Columns.Add(dataColumn);
            }
            catch (Exception exc)
            {
                // A failure here leaves Treatment out, and SetTablesRelations then skips
                // DentalRecordToTreatment.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                dataTable = null;
            }
            return dataTable;
        }
        /// <summary>
        /// Load Treatment table with data.
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        static void LoadDataTable_Treatment(DataTable dataTable)
        {
            try
            {
                DataRow dataRow = null;
                Int32 recIndex = 1;

                // First record.
                dataRow = dataTable.NewRow();
                dataRow["TreatmentID"] = recIndex++;
                // Treatment names repeat the texts stored in DentalRecord's Treatment column, but
                // rows are tied together only by DentalRecord_ID. Record 1 stores "Rotfyllning"
                // yet is the parent of both "Rotfyllning" and "Extraktion".
                dataRow["Name"] = "Rotfyllning";
                // DentalRecord_ID values 1, 1 and 2 give record 1 two treatments and record 2 one.
                dataRow["DentalRecord_ID"] = 1;
                dataTable.Rows.Add(dataRow);

                // Second record.
                dataRow = dataTable.NewRow();
                dataRow["TreatmentID"] = recIndex++;
                dataRow["Name"] = "Extraktion";
                dataRow["DentalRecord_ID"] = 1;
                dataTable.Rows.Add(dataRow);

                // Third record.
                dataRow = dataTable.NewRow();
                dataRow["TreatmentID"] = recIndex++;
                dataRow["Name"] = "Amalgam";
                dataRow["DentalRecord_ID"] = 2;
                dataTable.Rows.Add(dataRow);

                // Accept changes.
                dataTable.AcceptChanges();
            }
            catch (Exception exc)
            {
                // As with the other loaders, the exception leaves any rows added so far in place
                // and ends GetDataSet.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Set helping tables (lookup table) to the array.
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        void SetTableMapArray()
        {
            try
            {
                // Each DataTableMapping pairs a source table name with a dataset table name,
                // following the Table, Table1, Table2 naming that DataAdapter.Fill uses for
                // successive result sets.
                ArrayList tblMapArr = new ArrayList();

                tblMapArr.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));
                // The suffix is the list count taken before each Add, so Medicin maps from Table1
                // and Treatment, the sixth entry, from Table5; the first entry is added as plain
                // Table, with no suffix.
                tblMapArr.Add(new System.Data.Common.DataTableMapping("Table" + tblMapArr.Count.ToString(), "Medicin"));
                tblMapArr.Add(new System.Data.Common.DataTableMapping("Table" + tblMapArr.Count.ToString(), "Employee"));
                tblMapArr.Add(new System.Data.Common.DataTableMapping("Table" + tblMapArr.Count.ToString(), "Appointment"));
                tblMapArr.Add(new System.Data.Common.DataTableMapping("Table" + tblMapArr.Count.ToString(), "DentalRecord"));
                tblMapArr.Add(new System.Data.Common.DataTableMapping("Table" + tblMapArr.Count.ToString(), "Treatment"));
            }
            catch (Exception exc)
            {
                // Any failure here is shown and rethrown, so GetData and SetTablesRelations are
                // not reached.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
        /// <summary>
        /// Set the relations between the tables in the dataset (referenial integrity).
        /// </summary>
        /// <returns>void</returns>
        /// ----------------------------------------------------------------------
        void SetTablesRelations()
        {
            // Keys are set first, then the key and foreign columns are fetched, then the relations
            // are added. SetPrimaryKeyConstraint receives the dataset, the table name and the key
            // column for each table that exists, with the same trailing true, -1, -1 arguments for
            // all six.
            try
            {
                #region Tables primary keys/constraints

                // Patient.
                if (DataSetToUse.Tables["Patient"] != null)
                    SetPrimaryKeyConstraint(DataSetToUse, "Patient", "PatientID", true, -1, -1);

                // Medicin.
                if (DataSetToUse.Tables["Medicin"] != null)
                    SetPrimaryKeyConstraint(DataSetToUse, "Medicin", "MedicinID", true, -1, -1);

                // Employee.
                if (DataSetToUse.Tables["Employee"] != null)
                    SetPrimaryKeyConstraint(DataSetToUse, "Employee", "EmployeeID", true, -1, -1);

                // Appointment.
                if (DataSetToUse.Tables["Appointment"] != null)
                    SetPrimaryKeyConstraint(DataSetToUse, "Appointment", "AppointmentID", true, -1, -1);

                // DentalRecord.
                if (DataSetToUse.Tables["DentalRecord"] != null)
                    SetPrimaryKeyConstraint(DataSetToUse, "DentalRecord", "DentalRecordID", true, -1, -1);

                // Treatment.
                if (DataSetToUse.Tables["Treatment"] != null)
                    SetPrimaryKeyConstraint(DataSetToUse, "Treatment", "TreatmentID", true, -1, -1);

                #endregion

                #region Get tables columns

                // The two parent columns and five child columns are gathered into locals; a local
                // stays null when its table is absent.
                DataColumn primKeyDataCol = null;
                DataColumn primKeyDataCol2 = null;
                DataColumn forKeyDataCol1 = null;
                DataColumn forKeyDataCol2 = null;
                DataColumn forKeyDataCol3 = null;
                DataColumn forKeyDataCol4 = null;
                DataColumn forKeyDataCol5 = null;

                if (DataSetToUse.Tables["Patient"] != null)
                    primKeyDataCol = DataSetToUse.Tables["Patient"].Columns["PatientID"];

                if (DataSetToUse.Tables["Medicin"] != null)
                    forKeyDataCol1 = DataSetToUse.Tables["Medicin"].Columns["Patient_ID"];

                if (DataSetToUse.Tables["Employee"] != null)
                    forKeyDataCol2 = DataSetToUse.Tables["Employee"].Columns["Patient_ID"];

                if (DataSetToUse.Tables["Appointment"] != null)
                    forKeyDataCol3 = DataSetToUse.Tables["Appointment"].Columns["Patient_ID"];

                // DentalRecord supplies two columns: DentalRecordID as the parent of Treatment,
                // and Patient_ID as the child of Patient.
                if (DataSetToUse.Tables["DentalRecord"] != null)
                {
                    primKeyDataCol2 = DataSetToUse.Tables["DentalRecord"].Columns["DentalRecordID"];
                    forKeyDataCol4 = DataSetToUse.Tables["DentalRecord"].Columns["Patient_ID"];
                }

                if (DataSetToUse.Tables["Treatment"] != null)
                    forKeyDataCol5 = DataSetToUse.Tables["Treatment"].Columns["DentalRecord_ID"];

                #endregion

                #region Create/add relations

                // Each relation is added only when its child table exists, and it takes its parent
                // column from the locals above.
                DataRelation dataRelation = null;

                // Patient -> Medicin.
                if (DataSetToUse.Tables["Medicin"] != null)
                {
                    // Passing true for createConstraints adds a ForeignKeyConstraint to the child
                    // table, with cascading update and delete rules by default, and a
                    // UniqueConstraint on the parent if none exists. With EnforceConstraints on,
                    // the rows already loaded are checked now, and a non-null Patient_ID that
                    // matches no PatientID would throw. Patient row 1 then yields MedicinID 1 and
                    // 2 through GetChildRows("PatientToMedicin").
                    dataRelation = new DataRelation("PatientToMedicin", primKeyDataCol, forKeyDataCol1, true);
                    DataSetToUse.Relations.Add(dataRelation);
                }
                // Patient -> Employee.
                if (DataSetToUse.Tables["Employee"] != null)
                {
                    // For patient 3 this relation yields employees 3 and 4; employee 2, whose
                    // Patient_ID is null, has no parent row.
                    dataRelation = new DataRelation("PatientToEmployee", primKeyDataCol, forKeyDataCol2, true);
                    DataSetToUse.Relations.Add(dataRelation);
                }
                // Patient -> Appointment.
                if (DataSetToUse.Tables["Appointment"] != null)
                {
                    // Appointment rows 1, 2 and 3 get parent patients 3, 2 and 4.
                    dataRelation = new DataRelation("PatientToAppointment", primKeyDataCol, forKeyDataCol3, true);
                    DataSetToUse.Relations.Add(dataRelation);
                }
                // Patient -> DentalRecord.
                if (DataSetToUse.Tables["DentalRecord"] != null)
                {
                    // Relation names must be unique within the set, and consumers fetch child rows
                    // by this name; adding a second PatientToDentalRecord would throw.
                    dataRelation = new DataRelation("PatientToDentalRecord", primKeyDataCol, forKeyDataCol4, true);
                    DataSetToUse.Relations.Add(dataRelation);
                }
                // DentalRecord -> Treatment.
                if (DataSetToUse.Tables["Treatment"] != null)
                {
                    // This is the only relation whose parent is not Patient. It links
                    // DentalRecordID to Treatment.DentalRecord_ID, so record 1 yields treatments 1
                    // and 2, record 3 yields none, and the cascading delete rule removes a
                    // record's treatments when the record row is deleted.
                    dataRelation = new DataRelation("DentalRecordToTreatment", primKeyDataCol2, forKeyDataCol5, true);
                    DataSetToUse.Relations.Add(dataRelation);
                }
                #endregion
            }
            catch (Exception exc)
            {
                // A failure here leaves the keys and relations added so far on DataSetToUse, and
                // the exception is then shown and rethrown to GetDataSet.
                Trace.WriteLine("Exception: " + exc.Message);
                MessageBox.Show("Exception: " + exc.Message, Application.ProductName, 
                    MessageBoxButtons.OK, MessageBoxIcon.Hand);
                throw exc;
            }
        }
    }
}
