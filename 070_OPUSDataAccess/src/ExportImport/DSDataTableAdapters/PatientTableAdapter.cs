/*
 * Inserts one patient row through a single OLE DB command: Insert copies each of its 79 arguments
 * into the parameter at the same zero-based position on Adapter.InsertCommand, turns a null
 * reference or an empty Nullable into DBNull.Value, runs the command and returns the count
 * ExecuteNonQuery reports. The values stay on the shared command object, so each call overwrites
 * everything the previous call left there. The method opens the connection only when it is not
 * already open, and closes it again only when it found it closed. Warning 1591 (missing XML
 * documentation) is off for the whole file.
 */
#pragma warning disable 1591

namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters {
    
    
    public partial class PatientTableAdapter : global::System.ComponentModel.Component {

        /// <summary>
        /// Insert binds its arguments by position, not by name: the Nth argument in the signature,
        /// counted from zero, goes into Parameters[N], from ActorID at 0 to Class at 78. Reordering
        /// or adding a parameter means shifting every later index, or values land in the wrong
        /// columns with no error if the types happen to convert. DataObjectMethodAttribute with
        /// Insert and true marks this as the default insert method for data-bound designers.
        /// DebuggerNonUserCode makes the debugger step over the body.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Insert, true)]
        public virtual int Insert(int ActorID, System.DateTime RegDate, System.Nullable<System.DateTime> RevDate, bool Active, string Notes, byte CreationType, string Country, bool HaveNBActor, string Email, string OrgNo, string CompanyName, string Title, string LastName, string FirstName, string Initials, System.Nullable<System.DateTime> BirthDate, string PersonalNo, System.Nullable<byte> Sex, string Profession, System.Nullable<short> AccountType, string AccountNumber, System.Nullable<int> Specialist, System.Nullable<int> RespEmployee_ID, System.Nullable<int> RespBusiness_ID, System.Nullable<int> CustomerNo, bool Protected, string SocialSecurityOfficeNo, string Home, string Work, string Fax, string Mobile, string Address1, string Address2, string City, string PostalCode, string MunicipalityCode, bool AddressDiffer, string PreLastName, System.Nullable<int> Speciality, System.Nullable<System.DateTime> ExaminationDate, System.Nullable<System.DateTime> OPGDate, System.Nullable<System.DateTime> BWDate, System.Nullable<System.DateTime> XRayDate, bool NBHealth, bool AnaesthesiaWanted, string BoxNo, System.Nullable<short> LastParodontitisRisk, System.Nullable<short> LastTechnicalRisk, System.Nullable<short> LastGeneralRisk, System.Nullable<System.DateTime> RegMoved, System.Nullable<System.DateTime> RegQuitted, System.Nullable<System.DateTime> RegDeceased, System.Nullable<short> LastCariesRisk, bool ShortNotice, bool NotCalledByPlan, bool NotCalledByDelay, bool SMS, bool OrthoRecord, bool OrthoRetention, System.Nullable<int> EconomicResp_ID, System.Nullable<int> ShowPhone_ID, bool OrthoActive, System.Nullable<System.DateTime> OrthoActiveDate, System.Nullable<System.DateTime> OrthoRetDate, int ActorType, byte[] TS_MainActor, System.Nullable<int> ClassicID, string DisplayedName, byte[] Picture, string DisplayedPersonalNo, bool SpecialDisease, System.Nullable<int> SubscriptionID, string FreePrescriptionCardNo, System.Nullable<System.DateTime> FreePrescriptionCardDate, System.Nullable<short> PatientClass, string CountryCode, string HealthGroup, System.Nullable<int> School_ID, string Class) {
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[0])).Value = ((int)(ActorID));
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[1])).Value = ((System.DateTime)(RegDate));
            // Each Nullable argument follows this pattern: HasValue sends the unwrapped value, no
            // value sends DBNull.Value so the column is stored as SQL NULL. For example, RevDate =
            // null puts DBNull.Value into Parameters[2], while RevDate = 2020-01-01 puts that
            // DateTime there. ActorID, RegDate and Active are plain value types and are written
            // unconditionally, so they can never reach the database as NULL through this method.
            if ((RevDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[2])).Value = ((System.DateTime)(RevDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[2])).Value = global::System.DBNull.Value;
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[3])).Value = ((bool)(Active));
            // String and byte[] arguments use a reference check instead of HasValue: only a null
            // reference becomes DBNull.Value. Any non-null string, however short, is passed as it
            // is, so a caller that wants NULL in the column must pass null rather than an empty
            // value.
            if ((Notes == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[4])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[4])).Value = ((string)(Notes));
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[5])).Value = ((byte)(CreationType));
            // Country is the seventh argument and so lands at index 6. CreationType, between Notes
            // and Country, is a non-nullable byte and is always written to index 5.
            if ((Country == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[6])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[6])).Value = ((string)(Country));
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[7])).Value = ((bool)(HaveNBActor));
            // Email sits at index 8 because HaveNBActor, a plain bool, takes index 7 just above.
            if ((Email == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[8])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[8])).Value = ((string)(Email));
            }
            // OrgNo, CompanyName, Title, LastName, FirstName and Initials follow one after another
            // at indexes 9 to 14, each with the same null-to-DBNull rule.
            if ((OrgNo == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[9])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[9])).Value = ((string)(OrgNo));
            }
            // CompanyName at index 10; a null here stores NULL rather than leaving the column at
            // any database default, because the parameter is always supplied.
            if ((CompanyName == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[10])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[10])).Value = ((string)(CompanyName));
            }
            // Title at index 11.
            if ((Title == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[11])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[11])).Value = ((string)(Title));
            }
            // LastName at index 12; nothing here requires a name, so null is accepted and stored
            // as NULL.
            if ((LastName == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[12])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[12])).Value = ((string)(LastName));
            }
            // FirstName at index 13.
            if ((FirstName == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[13])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[13])).Value = ((string)(FirstName));
            }
            // Initials at index 14.
            if ((Initials == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[14])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[14])).Value = ((string)(Initials));
            }
            // BirthDate at index 15 switches back to the Nullable pattern; an unknown birth date
            // arrives as no value and is stored as NULL.
            if ((BirthDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[15])).Value = ((System.DateTime)(BirthDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[15])).Value = global::System.DBNull.Value;
            }
            // PersonalNo at index 16 is a string, so only null, not an empty Nullable, yields
            // DBNull.
            if ((PersonalNo == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[16])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[16])).Value = ((string)(PersonalNo));
            }
            // Sex is a Nullable byte at index 17; a present value is sent as a byte, and no value
            // sends DBNull.Value.
            if ((Sex.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[17])).Value = ((byte)(Sex.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[17])).Value = global::System.DBNull.Value;
            }
            // Profession at index 18.
            if ((Profession == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[18])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[18])).Value = ((string)(Profession));
            }
            // AccountType is a Nullable short at index 19; the cast keeps the parameter value a
            // short rather than widening it.
            if ((AccountType.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[19])).Value = ((short)(AccountType.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[19])).Value = global::System.DBNull.Value;
            }
            // AccountNumber at index 20, a string.
            if ((AccountNumber == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[20])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[20])).Value = ((string)(AccountNumber));
            }
            // Specialist, RespEmployee_ID, RespBusiness_ID and CustomerNo fill indexes 21 to 24 as
            // Nullable ints.
            if ((Specialist.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[21])).Value = ((int)(Specialist.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[21])).Value = global::System.DBNull.Value;
            }
            // RespEmployee_ID at index 22; no value means no responsible employee is stored.
            if ((RespEmployee_ID.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[22])).Value = ((int)(RespEmployee_ID.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[22])).Value = global::System.DBNull.Value;
            }
            // RespBusiness_ID at index 23.
            if ((RespBusiness_ID.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[23])).Value = ((int)(RespBusiness_ID.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[23])).Value = global::System.DBNull.Value;
            }
            // CustomerNo at index 24. Protected, right after this block, is a plain bool written
            // to index 25 with no null branch.
            if ((CustomerNo.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[24])).Value = ((int)(CustomerNo.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[24])).Value = global::System.DBNull.Value;
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[25])).Value = ((bool)(Protected));
            // SocialSecurityOfficeNo at index 26, followed by the four phone strings Home, Work,
            // Fax and Mobile at 27 to 30.
            if ((SocialSecurityOfficeNo == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[26])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[26])).Value = ((string)(SocialSecurityOfficeNo));
            }
            // Home at index 27.
            if ((Home == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[27])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[27])).Value = ((string)(Home));
            }
            // Work at index 28.
            if ((Work == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[28])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[28])).Value = ((string)(Work));
            }
            // Fax at index 29.
            if ((Fax == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[29])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[29])).Value = ((string)(Fax));
            }
            // Mobile at index 30.
            if ((Mobile == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[30])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[30])).Value = ((string)(Mobile));
            }
            // Address1, Address2, City, PostalCode and MunicipalityCode occupy indexes 31 to 35;
            // AddressDiffer, a plain bool, follows at 36.
            if ((Address1 == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[31])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[31])).Value = ((string)(Address1));
            }
            // Address2 at index 32.
            if ((Address2 == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[32])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[32])).Value = ((string)(Address2));
            }
            // City at index 33.
            if ((City == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[33])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[33])).Value = ((string)(City));
            }
            // PostalCode at index 34.
            if ((PostalCode == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[34])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[34])).Value = ((string)(PostalCode));
            }
            // MunicipalityCode at index 35.
            if ((MunicipalityCode == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[35])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[35])).Value = ((string)(MunicipalityCode));
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[36])).Value = ((bool)(AddressDiffer));
            // PreLastName at index 37, the slot just after the AddressDiffer flag.
            if ((PreLastName == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[37])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[37])).Value = ((string)(PreLastName));
            }
            // Speciality is a Nullable int at index 38.
            if ((Speciality.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[38])).Value = ((int)(Speciality.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[38])).Value = global::System.DBNull.Value;
            }
            // ExaminationDate, OPGDate, BWDate and XRayDate fill indexes 39 to 42 as Nullable
            // DateTimes. NBHealth and AnaesthesiaWanted after them are plain bools at 43 and 44.
            if ((ExaminationDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[39])).Value = ((System.DateTime)(ExaminationDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[39])).Value = global::System.DBNull.Value;
            }
            // OPGDate at index 40.
            if ((OPGDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[40])).Value = ((System.DateTime)(OPGDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[40])).Value = global::System.DBNull.Value;
            }
            // BWDate at index 41.
            if ((BWDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[41])).Value = ((System.DateTime)(BWDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[41])).Value = global::System.DBNull.Value;
            }
            // XRayDate at index 42.
            if ((XRayDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[42])).Value = ((System.DateTime)(XRayDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[42])).Value = global::System.DBNull.Value;
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[43])).Value = ((bool)(NBHealth));
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[44])).Value = ((bool)(AnaesthesiaWanted));
            // BoxNo at index 45, placed after the two unconditional bools at 43 and 44.
            if ((BoxNo == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[45])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[45])).Value = ((string)(BoxNo));
            }
            // LastParodontitisRisk, LastTechnicalRisk and LastGeneralRisk are Nullable shorts at
            // 46 to 48; LastCariesRisk is not beside them but comes after the three Reg dates, at
            // 52.
            if ((LastParodontitisRisk.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[46])).Value = ((short)(LastParodontitisRisk.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[46])).Value = global::System.DBNull.Value;
            }
            // LastTechnicalRisk at index 47.
            if ((LastTechnicalRisk.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[47])).Value = ((short)(LastTechnicalRisk.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[47])).Value = global::System.DBNull.Value;
            }
            // LastGeneralRisk at index 48.
            if ((LastGeneralRisk.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[48])).Value = ((short)(LastGeneralRisk.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[48])).Value = global::System.DBNull.Value;
            }
            // RegMoved, RegQuitted and RegDeceased at indexes 49 to 51; each is NULL unless the
            // caller supplies a date.
            if ((RegMoved.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[49])).Value = ((System.DateTime)(RegMoved.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[49])).Value = global::System.DBNull.Value;
            }
            // RegQuitted at index 50.
            if ((RegQuitted.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[50])).Value = ((System.DateTime)(RegQuitted.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[50])).Value = global::System.DBNull.Value;
            }
            // RegDeceased at index 51.
            if ((RegDeceased.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[51])).Value = ((System.DateTime)(RegDeceased.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[51])).Value = global::System.DBNull.Value;
            }
            // LastCariesRisk at index 52. The six flags ShortNotice through OrthoRetention that
            // follow are plain bools written without checks to indexes 53 to 58.
            if ((LastCariesRisk.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[52])).Value = ((short)(LastCariesRisk.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[52])).Value = global::System.DBNull.Value;
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[53])).Value = ((bool)(ShortNotice));
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[54])).Value = ((bool)(NotCalledByPlan));
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[55])).Value = ((bool)(NotCalledByDelay));
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[56])).Value = ((bool)(SMS));
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[57])).Value = ((bool)(OrthoRecord));
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[58])).Value = ((bool)(OrthoRetention));
            // EconomicResp_ID at index 59, the first nullable after the six unconditional flags.
            if ((EconomicResp_ID.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[59])).Value = ((int)(EconomicResp_ID.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[59])).Value = global::System.DBNull.Value;
            }
            // ShowPhone_ID at index 60. OrthoActive is a plain bool at 61.
            if ((ShowPhone_ID.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[60])).Value = ((int)(ShowPhone_ID.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[60])).Value = global::System.DBNull.Value;
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[61])).Value = ((bool)(OrthoActive));
            // OrthoActiveDate at index 62, independent of the OrthoActive flag: a date can be
            // stored while the flag is false, and the reverse.
            if ((OrthoActiveDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[62])).Value = ((System.DateTime)(OrthoActiveDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[62])).Value = global::System.DBNull.Value;
            }
            // OrthoRetDate at index 63. ActorType, an int at 64, is always written.
            if ((OrthoRetDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[63])).Value = ((System.DateTime)(OrthoRetDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[63])).Value = global::System.DBNull.Value;
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[64])).Value = ((int)(ActorType));
            // TS_MainActor is a byte array at index 65; null becomes DBNull.Value, otherwise the
            // array reference is placed on the parameter as given.
            if ((TS_MainActor == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[65])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[65])).Value = ((byte[])(TS_MainActor));
            }
            // ClassicID at index 66, a Nullable int.
            if ((ClassicID.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[66])).Value = ((int)(ClassicID.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[66])).Value = global::System.DBNull.Value;
            }
            // DisplayedName at index 67.
            if ((DisplayedName == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[67])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[67])).Value = ((string)(DisplayedName));
            }
            // Picture is a byte array at index 68, handled like TS_MainActor: null becomes
            // DBNull.Value, anything else is sent as given.
            if ((Picture == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[68])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[68])).Value = ((byte[])(Picture));
            }
            // DisplayedPersonalNo at index 69. SpecialDisease, a plain bool, follows at 70.
            if ((DisplayedPersonalNo == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[69])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[69])).Value = ((string)(DisplayedPersonalNo));
            }
            ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[70])).Value = ((bool)(SpecialDisease));
            // SubscriptionID at index 71.
            if ((SubscriptionID.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[71])).Value = ((int)(SubscriptionID.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[71])).Value = global::System.DBNull.Value;
            }
            // FreePrescriptionCardNo at index 72.
            if ((FreePrescriptionCardNo == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[72])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[72])).Value = ((string)(FreePrescriptionCardNo));
            }
            // FreePrescriptionCardDate at index 73, set independently of the card number above.
            if ((FreePrescriptionCardDate.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[73])).Value = ((System.DateTime)(FreePrescriptionCardDate.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[73])).Value = global::System.DBNull.Value;
            }
            // PatientClass, a Nullable short, at index 74.
            if ((PatientClass.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[74])).Value = ((short)(PatientClass.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[74])).Value = global::System.DBNull.Value;
            }
            // CountryCode at index 75, a separate column from Country at index 6.
            if ((CountryCode == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[75])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[75])).Value = ((string)(CountryCode));
            }
            // HealthGroup at index 76.
            if ((HealthGroup == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[76])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[76])).Value = ((string)(HealthGroup));
            }
            // School_ID at index 77.
            if ((School_ID.HasValue == true)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[77])).Value = ((int)(School_ID.Value));
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[77])).Value = global::System.DBNull.Value;
            }
            // Class at index 78, the last parameter; the signature ends here, so a new column
            // would go at index 79 onward.
            if ((Class == null)) {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[78])).Value = global::System.DBNull.Value;
            }
            else {
                ((System.Data.OleDb.OleDbParameter)(this.Adapter.InsertCommand.Parameters[78])).Value = ((string)(Class));
            }
            // The state is captured before any Open call so the finally block can tell whether
            // this method or the caller opened the connection.
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.InsertCommand.Connection.State;
            // ConnectionState is a flags enum, so the Open bit is masked out instead of comparing
            // the whole value. A Closed connection gives 0, which fails the test and leads to
            // Open.
            if (((this.Adapter.InsertCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                // If Open throws, the exception leaves the method before the try block, nothing is
                // executed, and the parameter values just set stay on InsertCommand.
                this.Adapter.InsertCommand.Connection.Open();
            }
            // Declared outside the try so the value survives the finally block and can be returned
            // afterwards.
            int returnValue;
            // The try makes the close in finally run even when ExecuteNonQuery throws, for example
            // on a constraint violation or a type mismatch in one of the 79 values.
            try {
                // ExecuteNonQuery returns the number of rows the provider reports as affected; a
                // successful single-row insert normally yields 1.
                returnValue = this.Adapter.InsertCommand.ExecuteNonQuery();
            }
            finally {
                // Only a connection that was Closed on entry is closed again. If the caller had it
                // Open, for example inside a transaction, it is left open; other states such as
                // Broken are not closed here either.
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    // Closing here returns the connection to the state the caller left it in, so
                    // repeated calls on a closed connection open and close it once per insert.
                    this.Adapter.InsertCommand.Connection.Close();
                }
            }
            // The count goes straight back to the caller. No exception is raised here for a count
            // of 0, so any check on it is up to the caller.
            return returnValue;
        }
    }
}

#pragma warning restore 1591
