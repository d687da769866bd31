// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class dsPatient : DataSet
    {
        /// <summary>
        /// Builds both typed tables so the Patient and Guardian properties can find them; the
        /// tables share no DataRelation, so rows in one never constrain or cascade to the other.
        /// </summary>
        public dsPatient()
        {
            // DataSetName is the root element name when the set is written or read as XML.
            DataSetName = "dsPatient";
            Tables.Add(new PatientDataTable());
            Tables.Add(new GuardianDataTable());
        }

        public PatientDataTable Patient
        {
            // Lookup by table name; the cast holds only while PatientDataTable keeps TableName
            // "Patient", otherwise the indexer gives null and so does this property.
            get { return (PatientDataTable)Tables["Patient"]; }
        }

        public GuardianDataTable Guardian
        {
            // Same lookup for the Guardian table, which depends on its constructor setting
            // TableName "Guardian".
            get { return (GuardianDataTable)Tables["Guardian"]; }
        }

        [Serializable]
        public partial class PatientDataTable : TypedTableBase<PatientRow>
        {
            /// <summary>
            /// The type passed to each Columns.Add is exactly what the matching PatientRow property
            /// unboxes to, so changing a type here without the property, or the reverse, makes
            /// every read of that column throw InvalidCastException. No key, defaults or
            /// constraints are set.
            /// </summary>
            public PatientDataTable()
            {
                TableName = "Patient";
                Columns.Add("CustomerID", typeof(int));
                Columns.Add("CustomerNo", typeof(int));
                Columns.Add("LastName", typeof(string));
                Columns.Add("FirstName", typeof(string));
                Columns.Add("PersonalNo", typeof(string));
                // Sex is short, while CreationType and PatientClass are byte; reading this["Sex"]
                // directly yields a boxed short, which cannot be unboxed straight to int.
                Columns.Add("Sex", typeof(short));
                Columns.Add("CreationType", typeof(byte));
                Columns.Add("Address1", typeof(string));
                Columns.Add("Address2", typeof(string));
                Columns.Add("PostalCode", typeof(string));
                Columns.Add("City", typeof(string));
                // Of the DateTime columns only RegMoved, RegDeceased and RegQuitted get Is...Null
                // and Set...Null helpers in PatientRow; BirthDate, RegDate, UpdateDate,
                // GuardianBirthDate and Guardian2BirthDate must be tested with IsNull and the
                // column name.
                Columns.Add("BirthDate", typeof(DateTime));
                Columns.Add("RegMoved", typeof(DateTime));
                Columns.Add("RegDeceased", typeof(DateTime));
                // Deceased is stored apart from RegDeceased; nothing in this set derives one from
                // the other, so a row can hold either without the other.
                Columns.Add("Deceased", typeof(bool));
                Columns.Add("Active", typeof(bool));
                Columns.Add("RegDate", typeof(DateTime));
                Columns.Add("UpdateDate", typeof(DateTime));
                Columns.Add("HaveNBActor", typeof(bool));
                Columns.Add("AnaesthesiaWanted", typeof(bool));
                Columns.Add("RegQuitted", typeof(DateTime));
                Columns.Add("SMS", typeof(bool));
                Columns.Add("HealthGroup", typeof(string));
                Columns.Add("RespEmployee_ID", typeof(int));
                Columns.Add("RespBusiness_ID", typeof(int));
                Columns.Add("SchoolID", typeof(string));
                // ForesattName1/2 and ForesattID1/2 are separate columns from the Guardian...
                // columns below, and nothing here copies values between them.
                Columns.Add("ForesattName1", typeof(string));
                Columns.Add("ForesattID1", typeof(string));
                Columns.Add("ForesattName2", typeof(string));
                Columns.Add("ForesattID2", typeof(string));
                Columns.Add("PatientClass", typeof(byte));
                Columns.Add("Mobile", typeof(string));
                Columns.Add("Email", typeof(string));
                Columns.Add("ParentalResponsibilityType", typeof(int));
                // The Guardian... and Guardian2... columns repeat, inside one patient row, fields
                // the Guardian table holds one row per guardian; no code in this set keeps the two
                // in step.
                Columns.Add("GuardianName", typeof(string));
                Columns.Add("GuardianBirthDate", typeof(DateTime));
                Columns.Add("GuardianPersonalNo", typeof(string));
                Columns.Add("GuardianAddress", typeof(string));
                Columns.Add("GuardianAddress2", typeof(string));
                Columns.Add("GuardianPostalCode", typeof(string));
                Columns.Add("GuardianCity", typeof(string));
                Columns.Add("Guardian2Name", typeof(string));
                Columns.Add("Guardian2BirthDate", typeof(DateTime));
                Columns.Add("Guardian2PersonalNo", typeof(string));
            }

            /// <summary>
            /// Rows[index] throws IndexOutOfRangeException outside 0 to Count - 1; the cast holds
            /// because NewRowFromBuilder makes every row here a PatientRow.
            /// </summary>
            public PatientRow this[int index]
            {
                get { return (PatientRow)Rows[index]; }
            }

            /// <summary>
            /// Includes rows marked Deleted by Delete() until AcceptChanges removes them.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// Returns a detached row whose 44 columns are all DBNull; it only joins the table
            /// through AddPatientRow.
            /// </summary>
            public PatientRow NewPatientRow()
            {
                return (PatientRow)NewRow();
            }

            /// <summary>
            /// Rows.Add throws ArgumentException if the row already belongs to this or another
            /// table.
            /// </summary>
            public void AddPatientRow(PatientRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Remove detaches the row at once instead of marking it Deleted, so an adapter update
            /// gets no delete for it.
            /// </summary>
            public void RemovePatientRow(PatientRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// Clone and Copy call this, so copies stay PatientDataTable rather than a plain
            /// DataTable.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new PatientDataTable();
            }

            /// <summary>
            /// NewRow reaches this through the DataRowBuilder; without it rows would be plain
            /// DataRow and the casts in the indexer and NewPatientRow would throw.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new PatientRow(builder);
            }

            /// <summary>
            /// Tells the base table which row class it holds, matching what NewRowFromBuilder
            /// creates.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(PatientRow);
            }
        }

        public partial class PatientRow : DataRow
        {
            internal PatientRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Every getter unboxes the stored value: a column still holding DBNull throws
            /// InvalidCastException, and a removed or Deleted row throws
            /// DeletedRowInaccessibleException on any read.
            /// </summary>
            public int CustomerID
            {
                get { return (int)this["CustomerID"]; }
                set { this["CustomerID"] = value; }
            }

            public int CustomerNo
            {
                get { return (int)this["CustomerNo"]; }
                set { this["CustomerNo"] = value; }
            }

            /// <summary>
            /// (string) on DBNull throws as well, so unset string columns do not read as null.
            /// </summary>
            public string LastName
            {
                get { return (string)this["LastName"]; }
                set { this["LastName"] = value; }
            }

            public string FirstName
            {
                get { return (string)this["FirstName"]; }
                set { this["FirstName"] = value; }
            }

            public string PersonalNo
            {
                get { return (string)this["PersonalNo"]; }
                set { this["PersonalNo"] = value; }
            }

            /// <summary>
            /// The getter unboxes to short, matching the column type; setting the property stores a
            /// short, and there is no null helper for Sex.
            /// </summary>
            public short Sex
            {
                get { return (short)this["Sex"]; }
                set { this["Sex"] = value; }
            }

            /// <summary>
            /// CreationType is a byte column and one of the few with a null helper,
            /// IsCreationTypeNull.
            /// </summary>
            public byte CreationType
            {
                get { return (byte)this["CreationType"]; }
                set { this["CreationType"] = value; }
            }

            public string Address1
            {
                get { return (string)this["Address1"]; }
                set { this["Address1"] = value; }
            }

            public string Address2
            {
                get { return (string)this["Address2"]; }
                set { this["Address2"] = value; }
            }

            public string PostalCode
            {
                get { return (string)this["PostalCode"]; }
                set { this["PostalCode"] = value; }
            }

            public string City
            {
                get { return (string)this["City"]; }
                set { this["City"] = value; }
            }

            /// <summary>
            /// BirthDate has no null helper, so an unset birth date throws on read; use
            /// IsNull("BirthDate") before reading.
            /// </summary>
            public DateTime BirthDate
            {
                get { return (DateTime)this["BirthDate"]; }
                set { this["BirthDate"] = value; }
            }

            /// <summary>
            /// Throws while RegMoved is DBNull; test IsRegMovedNull first.
            /// </summary>
            public DateTime RegMoved
            {
                get { return (DateTime)this["RegMoved"]; }
                set { this["RegMoved"] = value; }
            }

            public DateTime RegDeceased
            {
                get { return (DateTime)this["RegDeceased"]; }
                set { this["RegDeceased"] = value; }
            }

            public bool Deceased
            {
                get { return (bool)this["Deceased"]; }
                set { this["Deceased"] = value; }
            }

            /// <summary>
            /// Active starts as DBNull, not false, in a new row, so it throws on read until set.
            /// </summary>
            public bool Active
            {
                get { return (bool)this["Active"]; }
                set { this["Active"] = value; }
            }

            public DateTime RegDate
            {
                get { return (DateTime)this["RegDate"]; }
                set { this["RegDate"] = value; }
            }

            public DateTime UpdateDate
            {
                get { return (DateTime)this["UpdateDate"]; }
                set { this["UpdateDate"] = value; }
            }

            public bool HaveNBActor
            {
                get { return (bool)this["HaveNBActor"]; }
                set { this["HaveNBActor"] = value; }
            }

            public bool AnaesthesiaWanted
            {
                get { return (bool)this["AnaesthesiaWanted"]; }
                set { this["AnaesthesiaWanted"] = value; }
            }

            /// <summary>
            /// Throws while RegQuitted is DBNull; test IsRegQuittedNull first.
            /// </summary>
            public DateTime RegQuitted
            {
                get { return (DateTime)this["RegQuitted"]; }
                set { this["RegQuitted"] = value; }
            }

            public bool SMS
            {
                get { return (bool)this["SMS"]; }
                set { this["SMS"] = value; }
            }

            public string HealthGroup
            {
                get { return (string)this["HealthGroup"]; }
                set { this["HealthGroup"] = value; }
            }

            /// <summary>
            /// A missing RespEmployee_ID or RespBusiness_ID is DBNull, not 0, so the getter throws
            /// instead of returning zero.
            /// </summary>
            public int RespEmployee_ID
            {
                get { return (int)this["RespEmployee_ID"]; }
                set { this["RespEmployee_ID"] = value; }
            }

            public int RespBusiness_ID
            {
                get { return (int)this["RespBusiness_ID"]; }
                set { this["RespBusiness_ID"] = value; }
            }

            public string SchoolID
            {
                get { return (string)this["SchoolID"]; }
                set { this["SchoolID"] = value; }
            }

            public string ForesattName1
            {
                get { return (string)this["ForesattName1"]; }
                set { this["ForesattName1"] = value; }
            }

            public string ForesattID1
            {
                get { return (string)this["ForesattID1"]; }
                set { this["ForesattID1"] = value; }
            }

            public string ForesattName2
            {
                get { return (string)this["ForesattName2"]; }
                set { this["ForesattName2"] = value; }
            }

            public string ForesattID2
            {
                get { return (string)this["ForesattID2"]; }
                set { this["ForesattID2"] = value; }
            }

            /// <summary>
            /// PatientClass is byte like CreationType but has no null helper.
            /// </summary>
            public byte PatientClass
            {
                get { return (byte)this["PatientClass"]; }
                set { this["PatientClass"] = value; }
            }

            public string Mobile
            {
                get { return (string)this["Mobile"]; }
                set { this["Mobile"] = value; }
            }

            public string Email
            {
                get { return (string)this["Email"]; }
                set { this["Email"] = value; }
            }

            /// <summary>
            /// Stored as a plain int; nothing in this set limits its range.
            /// </summary>
            public int ParentalResponsibilityType
            {
                get { return (int)this["ParentalResponsibilityType"]; }
                set { this["ParentalResponsibilityType"] = value; }
            }

            public string GuardianName
            {
                get { return (string)this["GuardianName"]; }
                set { this["GuardianName"] = value; }
            }

            /// <summary>
            /// No null helper exists for GuardianBirthDate or Guardian2BirthDate, so test IsNull
            /// with the column name before reading.
            /// </summary>
            public DateTime GuardianBirthDate
            {
                get { return (DateTime)this["GuardianBirthDate"]; }
                set { this["GuardianBirthDate"] = value; }
            }

            public string GuardianPersonalNo
            {
                get { return (string)this["GuardianPersonalNo"]; }
                set { this["GuardianPersonalNo"] = value; }
            }

            public string GuardianAddress
            {
                get { return (string)this["GuardianAddress"]; }
                set { this["GuardianAddress"] = value; }
            }

            public string GuardianAddress2
            {
                get { return (string)this["GuardianAddress2"]; }
                set { this["GuardianAddress2"] = value; }
            }

            public string GuardianPostalCode
            {
                get { return (string)this["GuardianPostalCode"]; }
                set { this["GuardianPostalCode"] = value; }
            }

            public string GuardianCity
            {
                get { return (string)this["GuardianCity"]; }
                set { this["GuardianCity"] = value; }
            }

            public string Guardian2Name
            {
                get { return (string)this["Guardian2Name"]; }
                set { this["Guardian2Name"] = value; }
            }

            public DateTime Guardian2BirthDate
            {
                get { return (DateTime)this["Guardian2BirthDate"]; }
                set { this["Guardian2BirthDate"] = value; }
            }

            public string Guardian2PersonalNo
            {
                get { return (string)this["Guardian2PersonalNo"]; }
                set { this["Guardian2PersonalNo"] = value; }
            }

            /// <summary>
            /// DataRow.IsNull with a name throws ArgumentException if the table has no such column,
            /// so this depends on the name staying in step with the constructor.
            /// </summary>
            public bool IsRegMovedNull()
            {
                return IsNull("RegMoved");
            }

            /// <summary>
            /// The DateTime property cannot take null, so writing DBNull.Value is how a date is
            /// cleared; afterwards the RegMoved getter throws until a new value is set.
            /// </summary>
            public void SetRegMovedNull()
            {
                this["RegMoved"] = DBNull.Value;
            }

            /// <summary>
            /// Paired with SetRegQuittedNull: after that call this returns true and the RegQuitted
            /// getter throws.
            /// </summary>
            public bool IsRegQuittedNull()
            {
                return IsNull("RegQuitted");
            }

            public void SetRegQuittedNull()
            {
                this["RegQuitted"] = DBNull.Value;
            }

            /// <summary>
            /// Test this before reading RegDeceased, which throws on DBNull.
            /// </summary>
            public bool IsRegDeceasedNull()
            {
                return IsNull("RegDeceased");
            }

            public void SetRegDeceasedNull()
            {
                this["RegDeceased"] = DBNull.Value;
            }

            /// <summary>
            /// CreationType is byte; the getter throws on DBNull, so check this first.
            /// </summary>
            public bool IsCreationTypeNull()
            {
                return IsNull("CreationType");
            }

            /// <summary>
            /// Clears CreationType to DBNull; the byte property cannot express "no value" itself.
            /// </summary>
            public void SetCreationTypeNull()
            {
                this["CreationType"] = DBNull.Value;
            }

            /// <summary>
            /// ForesattName1 is a string, but its getter still throws on DBNull, so this helper is
            /// needed before reading.
            /// </summary>
            public bool IsForesattName1Null()
            {
                return IsNull("ForesattName1");
            }

            /// <summary>
            /// Writes DBNull.Value, not an empty string, so IsForesattName1Null reports true
            /// afterwards.
            /// </summary>
            public void SetForesattName1Null()
            {
                this["ForesattName1"] = DBNull.Value;
            }

            /// <summary>
            /// Same check for the second ForesattName column; ForesattID1 and ForesattID2 have no
            /// helpers.
            /// </summary>
            public bool IsForesattName2Null()
            {
                return IsNull("ForesattName2");
            }

            /// <summary>
            /// After this the ForesattName2 getter throws until a value is set again.
            /// </summary>
            public void SetForesattName2Null()
            {
                this["ForesattName2"] = DBNull.Value;
            }
        }

        [Serializable]
        public partial class GuardianDataTable : TypedTableBase<GuardianRow>
        {
            /// <summary>
            /// PatientActorID matches patients only by value: no key, relation or unique constraint
            /// is set, so a patient may have any number of guardian rows, including none or
            /// duplicates.
            /// </summary>
            public GuardianDataTable()
            {
                TableName = "Guardian";
                Columns.Add("GuardianActorID", typeof(int));
                Columns.Add("PatientActorID", typeof(int));
                // GuardianType is a plain int with no null helper, so a new row throws on read
                // until it is set.
                Columns.Add("GuardianType", typeof(int));
                // GuardianName is stored apart from GuardianFirstName and GuardianLastName;
                // nothing here builds one from the others.
                Columns.Add("GuardianName", typeof(string));
                Columns.Add("GuardianFirstName", typeof(string));
                Columns.Add("GuardianLastName", typeof(string));
                Columns.Add("GuardianBirthDate", typeof(DateTime));
                Columns.Add("GuardianPersonalNo", typeof(string));
                Columns.Add("GuardianAddress", typeof(string));
                Columns.Add("GuardianAddress2", typeof(string));
                Columns.Add("GuardianPostalCode", typeof(string));
                Columns.Add("GuardianCity", typeof(string));
            }

            /// <summary>
            /// Rows[index] throws IndexOutOfRangeException outside 0 to Count - 1.
            /// </summary>
            public GuardianRow this[int index]
            {
                get { return (GuardianRow)Rows[index]; }
            }

            /// <summary>
            /// Includes rows marked Deleted until AcceptChanges.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// Detached row with every column DBNull until set and added through AddGuardianRow.
            /// </summary>
            public GuardianRow NewGuardianRow()
            {
                return (GuardianRow)NewRow();
            }

            /// <summary>
            /// Throws ArgumentException if the row already belongs to a table.
            /// </summary>
            public void AddGuardianRow(GuardianRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Removes at once rather than marking Deleted, so no delete is recorded for an adapter
            /// update.
            /// </summary>
            public void RemoveGuardianRow(GuardianRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// Keeps Clone and Copy typed as GuardianDataTable.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new GuardianDataTable();
            }

            /// <summary>
            /// Makes NewRow produce GuardianRow, which the casts in the indexer and NewGuardianRow
            /// depend on.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new GuardianRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(GuardianRow);
            }
        }

        public partial class GuardianRow : DataRow
        {
            internal GuardianRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// As in PatientRow, getters unbox and throw InvalidCastException on DBNull;
            /// GuardianRow has no Is...Null helpers, so test IsNull with the column name.
            /// </summary>
            public int GuardianActorID
            {
                get { return (int)this["GuardianActorID"]; }
                set { this["GuardianActorID"] = value; }
            }

            /// <summary>
            /// Links to a patient only by value; a number with no matching patient is accepted.
            /// </summary>
            public int PatientActorID
            {
                get { return (int)this["PatientActorID"]; }
                set { this["PatientActorID"] = value; }
            }

            public int GuardianType
            {
                get { return (int)this["GuardianType"]; }
                set { this["GuardianType"] = value; }
            }

            public string GuardianName
            {
                get { return (string)this["GuardianName"]; }
                set { this["GuardianName"] = value; }
            }

            public string GuardianFirstName
            {
                get { return (string)this["GuardianFirstName"]; }
                set { this["GuardianFirstName"] = value; }
            }

            public string GuardianLastName
            {
                get { return (string)this["GuardianLastName"]; }
                set { this["GuardianLastName"] = value; }
            }

            /// <summary>
            /// Unboxes to DateTime, so a missing birth date throws; check
            /// IsNull("GuardianBirthDate") first.
            /// </summary>
            public DateTime GuardianBirthDate
            {
                get { return (DateTime)this["GuardianBirthDate"]; }
                set { this["GuardianBirthDate"] = value; }
            }

            public string GuardianPersonalNo
            {
                get { return (string)this["GuardianPersonalNo"]; }
                set { this["GuardianPersonalNo"] = value; }
            }

            public string GuardianAddress
            {
                get { return (string)this["GuardianAddress"]; }
                set { this["GuardianAddress"] = value; }
            }

            public string GuardianAddress2
            {
                get { return (string)this["GuardianAddress2"]; }
                set { this["GuardianAddress2"] = value; }
            }

            public string GuardianPostalCode
            {
                get { return (string)this["GuardianPostalCode"]; }
                set { this["GuardianPostalCode"] = value; }
            }

            public string GuardianCity
            {
                get { return (string)this["GuardianCity"]; }
                set { this["GuardianCity"] = value; }
            }
        }
    }
}
