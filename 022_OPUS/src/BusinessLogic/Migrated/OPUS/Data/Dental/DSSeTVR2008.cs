// Typed DataSet of its callers (SeClaimMessageBuilder, the V2 patient check in TandenFacade.LookupsAndV2MessageUpdates):
// the tables SeClaimMessage and SeFKPatientActor with the columns that TandenModifier saves, typed as
// the modifier binds them; row properties only for the columns the code sets.
using System;
using System.Data;

namespace OPUS.BusinessLogic.Migrated.OPUS.Data.Dental
{
    [Serializable]
    public partial class DSSeTVR2008 : DataSet
    {
        /// <summary>
        /// Both tables are created in the constructor, so every instance has SeClaimMessage and
        /// SeFKPatientActor before any row is added, and the typed table properties below rely on
        /// that.
        /// </summary>
        public DSSeTVR2008()
        {
            // DataSetName becomes the root element name when the set is written with WriteXml.
            DataSetName = "DSSeTVR2008";
            // No DataRelation is declared between the two tables, so deleting or changing a row in
            // one leaves the other untouched.
            Tables.Add(new SeClaimMessageDataTable());
            Tables.Add(new SeFKPatientActorDataTable());
        }

        /// <summary>
        /// The table is looked up by name on every read rather than kept in a field; if a plain
        /// DataTable named SeClaimMessage replaced it, the cast would throw InvalidCastException.
        /// </summary>
        public SeClaimMessageDataTable SeClaimMessage
        {
            get { return (SeClaimMessageDataTable)Tables["SeClaimMessage"]; }
        }

        /// <summary>
        /// The Tables indexer yields null for an unknown name and the cast passes null through, so
        /// this returns null if the table has been removed.
        /// </summary>
        public SeFKPatientActorDataTable SeFKPatientActor
        {
            get { return (SeFKPatientActorDataTable)Tables["SeFKPatientActor"]; }
        }

        [Serializable]
        public partial class SeClaimMessageDataTable : TypedTableBase<SeClaimMessageRow>
        {
            /// <summary>
            /// The columns are declared in this order, so ordinal access follows it (row[0] is
            /// SeClaimMessageID, row[3] is ClinicID) and reordering shifts those ordinals. No
            /// primary key and no default values are set, so every column of a new row starts as
            /// DBNull and Rows.Find cannot be used.
            /// </summary>
            public SeClaimMessageDataTable()
            {
                TableName = "SeClaimMessage";
                // SeClaimMessageID is not AutoIncrement, so a new row's id stays DBNull until a
                // caller or a fill writes it.
                Columns.Add("SeClaimMessageID", typeof(int));
                Columns.Add("PatientActor_ID", typeof(int));
                Columns.Add("Validated", typeof(bool));
                Columns.Add("ClinicID", typeof(int));
                Columns.Add("ClaimID", typeof(string));
                // RequestID holds a Guid and has no row property, so it is read and written only
                // through the string indexer.
                Columns.Add("RequestID", typeof(Guid));
                Columns.Add("PatientID", typeof(string));
                Columns.Add("HighCostResetFlag", typeof(bool));
                Columns.Add("ProviderSocialInsuranceNo", typeof(string));
                Columns.Add("ATBUsageCount", typeof(int));
                Columns.Add("ATBAmount", typeof(decimal));
                Columns.Add("TeethCount", typeof(int));
                Columns.Add("UntreatedTeethCount", typeof(int));
                // Submitted, FKResponse, PreAssessmentClaimStatus and ClaimType are byte columns,
                // so their properties cast to byte, and a value above 255 cannot be stored in
                // them.
                Columns.Add("Submitted", typeof(byte));
                Columns.Add("FKResponse", typeof(byte));
                Columns.Add("FKResponseMessage", typeof(string));
                Columns.Add("CreatedDate", typeof(DateTime));
                Columns.Add("ValidatedDate", typeof(DateTime));
                Columns.Add("FKResponseDate", typeof(DateTime));
                Columns.Add("SubmittedDate", typeof(DateTime));
                Columns.Add("ClaimAmount", typeof(decimal));
                Columns.Add("ClaimAmountResult", typeof(decimal));
                Columns.Add("OpusClaimAmountResult", typeof(decimal));
                Columns.Add("PreAssessmentClaimStatus", typeof(byte));
                // Treated and CorrectionType are short columns, and the Treated property casts to
                // short to match.
                Columns.Add("Treated", typeof(short));
                Columns.Add("Notes", typeof(string));
                Columns.Add("LateReason", typeof(string));
                Columns.Add("CorrectionAuto", typeof(bool));
                Columns.Add("CorrectionAmount", typeof(decimal));
                Columns.Add("CorrectionPATDR_ID", typeof(int));
                Columns.Add("CorrectionFKDR_ID", typeof(int));
                Columns.Add("CorrectionType", typeof(short));
                Columns.Add("ClaimType", typeof(byte));
                Columns.Add("Active", typeof(bool));
            }

            /// <summary>
            /// DataTable calls this when the table is cloned or copied (Clone, Copy, GetChanges),
            /// so the copy comes back as this typed class and casts to it keep working.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new SeClaimMessageDataTable();
            }

            /// <summary>
            /// This makes NewRow, and rows loaded through the table, come out as SeClaimMessageRow,
            /// which lets callers cast them and use the typed properties.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new SeClaimMessageRow(builder);
            }

            /// <summary>
            /// DataTable uses this type to build row arrays, so arrays such as those from Select
            /// are created as SeClaimMessageRow[].
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(SeClaimMessageRow);
            }
        }

        public partial class SeClaimMessageRow : DataRow
        {
            /// <summary>
            /// The constructor is internal, so rows come only from the table's NewRow or from
            /// loading.
            /// </summary>
            internal SeClaimMessageRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Each property goes through the column-name indexer. If the column holds DBNull, the
            /// cast throws InvalidCastException, so set a new row's ClinicID first (row.ClinicID =
            /// 12, after which it reads 12). A renamed column breaks the property only at run time,
            /// with ArgumentException.
            /// </summary>
            public int ClinicID
            {
                get { return (int)this["ClinicID"]; }
                set { this["ClinicID"] = value; }
            }

            public int PatientActor_ID
            {
                get { return (int)this["PatientActor_ID"]; }
                set { this["PatientActor_ID"] = value; }
            }

            /// <summary>
            /// Assigning null stores DBNull, so PatientID = null followed by a read throws
            /// InvalidCastException instead of returning null.
            /// </summary>
            public string PatientID
            {
                get { return (string)this["PatientID"]; }
                set { this["PatientID"] = value; }
            }

            public string ProviderSocialInsuranceNo
            {
                get { return (string)this["ProviderSocialInsuranceNo"]; }
                set { this["ProviderSocialInsuranceNo"] = value; }
            }

            /// <summary>
            /// An int needs an explicit (byte) cast before it can be assigned here, and in an
            /// unchecked context that cast wraps 300 to 44.
            /// </summary>
            public byte ClaimType
            {
                get { return (byte)this["ClaimType"]; }
                set { this["ClaimType"] = value; }
            }

            public short Treated
            {
                get { return (short)this["Treated"]; }
                set { this["Treated"] = value; }
            }

            public bool Validated
            {
                get { return (bool)this["Validated"]; }
                set { this["Validated"] = value; }
            }

            public byte Submitted
            {
                get { return (byte)this["Submitted"]; }
                set { this["Submitted"] = value; }
            }

            public byte FKResponse
            {
                get { return (byte)this["FKResponse"]; }
                set { this["FKResponse"] = value; }
            }

            public byte PreAssessmentClaimStatus
            {
                get { return (byte)this["PreAssessmentClaimStatus"]; }
                set { this["PreAssessmentClaimStatus"] = value; }
            }

            /// <summary>
            /// The table gives CreatedDate no default, so callers must set it before reading it.
            /// ValidatedDate, FKResponseDate and SubmittedDate have no properties and are reached
            /// only through the indexer.
            /// </summary>
            public DateTime CreatedDate
            {
                get { return (DateTime)this["CreatedDate"]; }
                set { this["CreatedDate"] = value; }
            }

            public bool HighCostResetFlag
            {
                get { return (bool)this["HighCostResetFlag"]; }
                set { this["HighCostResetFlag"] = value; }
            }

            public int ATBUsageCount
            {
                get { return (int)this["ATBUsageCount"]; }
                set { this["ATBUsageCount"] = value; }
            }

            /// <summary>
            /// ATBAmount is a decimal column, so 1234.50 is stored exactly rather than as a binary
            /// double.
            /// </summary>
            public decimal ATBAmount
            {
                get { return (decimal)this["ATBAmount"]; }
                set { this["ATBAmount"] = value; }
            }

            public int TeethCount
            {
                get { return (int)this["TeethCount"]; }
                set { this["TeethCount"] = value; }
            }

            public int UntreatedTeethCount
            {
                get { return (int)this["UntreatedTeethCount"]; }
                set { this["UntreatedTeethCount"] = value; }
            }

            /// <summary>
            /// No row property offers an IsNull check, so callers test row.IsNull("Active") before
            /// reading a row that may not have it set.
            /// </summary>
            public bool Active
            {
                get { return (bool)this["Active"]; }
                set { this["Active"] = value; }
            }
        }

        [Serializable]
        public partial class SeFKPatientActorDataTable : TypedTableBase<SeFKPatientActorRow>
        {
            /// <summary>
            /// The columns come in declared order, again with no key or defaults, so duplicate
            /// PatientActorID values are accepted and every column of a new row starts as DBNull.
            /// </summary>
            public SeFKPatientActorDataTable()
            {
                TableName = "SeFKPatientActor";
                Columns.Add("PatientActorID", typeof(int));
                Columns.Add("LastCheckedDate", typeof(DateTime));
                Columns.Add("EligibilityStatus", typeof(bool));
                Columns.Add("HighCostAmount", typeof(decimal));
                Columns.Add("HighCostStartDate", typeof(DateTime));
                Columns.Add("HighCostEndDate", typeof(DateTime));
                Columns.Add("LastTreatmentDate", typeof(DateTime));
                // Amount, StartDate, EndDate and Used form two parallel sets with suffixes 1 and
                // 2, and nothing in the table keeps the two sets consistent with each other.
                Columns.Add("Amount1", typeof(decimal));
                Columns.Add("StartDate1", typeof(DateTime));
                Columns.Add("EndDate1", typeof(DateTime));
                Columns.Add("Used1", typeof(bool));
                Columns.Add("Amount2", typeof(decimal));
                Columns.Add("StartDate2", typeof(DateTime));
                Columns.Add("EndDate2", typeof(DateTime));
                Columns.Add("Used2", typeof(bool));
                Columns.Add("RecordMessageStartTreatment", typeof(byte));
                Columns.Add("RecordMessageHighCost", typeof(byte));
                Columns.Add("FKRegistered", typeof(bool));
                Columns.Add("StbAmountAvailable", typeof(decimal));
                Columns.Add("StbValidFrom", typeof(DateTime));
                Columns.Add("StbValidTo", typeof(DateTime));
                Columns.Add("PatientStbId", typeof(string));
                Columns.Add("FKCommentary", typeof(string)); // the commentary of FK's CheckPatient answer (SeFKPatientActor.FKCommentary, varchar 500), set by the TandenFacade V5-V8 pieces
            }

            /// <summary>
            /// This plays the same role as in SeClaimMessageDataTable: copies come back as this
            /// typed table class.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new SeFKPatientActorDataTable();
            }

            /// <summary>
            /// New and loaded rows are created as SeFKPatientActorRow, so callers can cast them.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new SeFKPatientActorRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(SeFKPatientActorRow);
            }
        }

        public partial class SeFKPatientActorRow : DataRow
        {
            internal SeFKPatientActorRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// PatientActorID here and PatientActor_ID in SeClaimMessage are spelled differently,
            /// and using the other table's spelling in the indexer throws ArgumentException.
            /// </summary>
            public int PatientActorID
            {
                get { return (int)this["PatientActorID"]; }
                set { this["PatientActorID"] = value; }
            }

            /// <summary>
            /// RecordMessageStartTreatment and RecordMessageHighCost are byte columns whose
            /// getters, like every typed getter here, throw on DBNull.
            /// </summary>
            public byte RecordMessageStartTreatment
            {
                get { return (byte)this["RecordMessageStartTreatment"]; }
                set { this["RecordMessageStartTreatment"] = value; }
            }

            public byte RecordMessageHighCost
            {
                get { return (byte)this["RecordMessageHighCost"]; }
                set { this["RecordMessageHighCost"] = value; }
            }

            public bool EligibilityStatus
            {
                get { return (bool)this["EligibilityStatus"]; }
                set { this["EligibilityStatus"] = value; }
            }

            /// <summary>
            /// HighCostAmount, HighCostStartDate and HighCostEndDate are stored as given, and
            /// nothing here checks that the start date precedes the end date.
            /// </summary>
            public decimal HighCostAmount
            {
                get { return (decimal)this["HighCostAmount"]; }
                set { this["HighCostAmount"] = value; }
            }

            public DateTime HighCostEndDate
            {
                get { return (DateTime)this["HighCostEndDate"]; }
                set { this["HighCostEndDate"] = value; }
            }

            public DateTime HighCostStartDate
            {
                get { return (DateTime)this["HighCostStartDate"]; }
                set { this["HighCostStartDate"] = value; }
            }

            /// <summary>
            /// A row whose LastCheckedDate was never written throws when this is read, so test it
            /// with IsNull first.
            /// </summary>
            public DateTime LastCheckedDate
            {
                get { return (DateTime)this["LastCheckedDate"]; }
                set { this["LastCheckedDate"] = value; }
            }

            public DateTime LastTreatmentDate
            {
                get { return (DateTime)this["LastTreatmentDate"]; }
                set { this["LastTreatmentDate"] = value; }
            }

            /// <summary>
            /// StbAmountAvailable is decimal and keeps its exact digits, like the other amount
            /// columns.
            /// </summary>
            public decimal StbAmountAvailable
            {
                get { return (decimal)this["StbAmountAvailable"]; }
                set { this["StbAmountAvailable"] = value; }
            }

            public DateTime StbValidFrom
            {
                get { return (DateTime)this["StbValidFrom"]; }
                set { this["StbValidFrom"] = value; }
            }

            public DateTime StbValidTo
            {
                get { return (DateTime)this["StbValidTo"]; }
                set { this["StbValidTo"] = value; }
            }

            public string PatientStbId
            {
                get { return (string)this["PatientStbId"]; }
                set { this["PatientStbId"] = value; }
            }

            /// <summary>
            /// The column has no MaxLength set, so the table itself accepts text of any length.
            /// </summary>
            public string FKCommentary
            {
                get { return (string)this["FKCommentary"]; }
                set { this["FKCommentary"] = value; }
            }

            public bool FKRegistered
            {
                get { return (bool)this["FKRegistered"]; }
                set { this["FKRegistered"] = value; }
            }

            /// <summary>
            /// Amount1 and Amount2 are independent decimal columns, and setting one never touches
            /// the other.
            /// </summary>
            public decimal Amount1
            {
                get { return (decimal)this["Amount1"]; }
                set { this["Amount1"] = value; }
            }

            public decimal Amount2
            {
                get { return (decimal)this["Amount2"]; }
                set { this["Amount2"] = value; }
            }

            public DateTime StartDate1
            {
                get { return (DateTime)this["StartDate1"]; }
                set { this["StartDate1"] = value; }
            }

            public DateTime StartDate2
            {
                get { return (DateTime)this["StartDate2"]; }
                set { this["StartDate2"] = value; }
            }

            public DateTime EndDate1
            {
                get { return (DateTime)this["EndDate1"]; }
                set { this["EndDate1"] = value; }
            }

            public DateTime EndDate2
            {
                get { return (DateTime)this["EndDate2"]; }
                set { this["EndDate2"] = value; }
            }

            /// <summary>
            /// Used1 and Used2 are plain bool columns, and reading either before it is set throws
            /// rather than returning false.
            /// </summary>
            public bool Used1
            {
                get { return (bool)this["Used1"]; }
                set { this["Used1"] = value; }
            }

            public bool Used2
            {
                get { return (bool)this["Used2"]; }
                set { this["Used2"] = value; }
            }
        }
    }
}
