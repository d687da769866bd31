/*
 * Writes one patient row's edited values back to the database through the adapter's prepared
 * UpdateCommand, filling that command's parameters strictly by position. The Update method first
 * copies the new values into slots 0 to 78, turning a null string, a null byte array or an empty
 * nullable into DBNull. It then fills slots 79 to 229 with the values the row held before editing,
 * putting a 0/1 null flag in front of each one after the key. Finally it opens the command's
 * connection only if it is not already open, runs the statement once, and closes the connection
 * again only when it found it closed.
 */
namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters {
    /// <summary>
    ///Represents the connection and commands used to retrieve and save data.
    ///</summary>
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.ComponentModel.ToolboxItem(true)]
    [global::System.ComponentModel.DataObjectAttribute(true)]
    [global::System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner" +
        ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
    public partial class PatientTableAdapter : global::System.ComponentModel.Component {
        /// <summary>
        /// Takes every column twice: first the values to write (ActorID through Class), then,
        /// prefixed Original_, the values the row held when it was read. The arguments are copied
        /// into UpdateCommand by fixed index, so the argument order and the command's parameter
        /// order must agree one for one. Passing a value in the wrong argument compiles whenever
        /// the types match, and it silently writes the wrong column. Nothing is validated here, and
        /// exceptions from opening the connection or executing the command reach the caller
        /// unchanged. The result is the count that ExecuteNonQuery reports.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Update, true)]
        public virtual int Update(int ActorID, System.DateTime RegDate, System.Nullable<global::System.DateTime> RevDate, bool Active, string Notes, byte CreationType, string Country, bool HaveNBActor, string Email, string OrgNo, string CompanyName, string Title, string LastName, string FirstName, string Initials, System.Nullable<global::System.DateTime> BirthDate, string PersonalNo, System.Nullable<byte> Sex, string Profession, System.Nullable<short> AccountType, string AccountNumber, System.Nullable<int> Specialist, System.Nullable<int> RespEmployee_ID, System.Nullable<int> RespBusiness_ID, System.Nullable<int> CustomerNo, bool Protected, string SocialSecurityOfficeNo, string Home, string Work, string Fax, string Mobile, string Address1, string Address2, string City, string PostalCode, string MunicipalityCode, bool AddressDiffer, string PreLastName, System.Nullable<int> Speciality, System.Nullable<global::System.DateTime> ExaminationDate, System.Nullable<global::System.DateTime> OPGDate, System.Nullable<global::System.DateTime> BWDate, System.Nullable<global::System.DateTime> XRayDate, bool NBHealth, bool AnaesthesiaWanted, string BoxNo, System.Nullable<short> LastParodontitisRisk, System.Nullable<short> LastTechnicalRisk, System.Nullable<short> LastGeneralRisk, System.Nullable<global::System.DateTime> RegMoved, System.Nullable<global::System.DateTime> RegQuitted, System.Nullable<global::System.DateTime> RegDeceased, System.Nullable<short> LastCariesRisk, bool ShortNotice, bool NotCalledByPlan, bool NotCalledByDelay, bool SMS, bool OrthoRecord, bool OrthoRetention, System.Nullable<int> EconomicResp_ID, System.Nullable<int> ShowPhone_ID, bool OrthoActive, System.Nullable<global::System.DateTime> OrthoActiveDate, System.Nullable<global::System.DateTime> OrthoRetDate, int ActorType, byte[] TS_MainActor, System.Nullable<int> ClassicID, string DisplayedName, byte[] Picture, string DisplayedPersonalNo, bool SpecialDisease, System.Nullable<int> SubscriptionID, string FreePrescriptionCardNo, System.Nullable<global::System.DateTime> FreePrescriptionCardDate, System.Nullable<short> PatientClass, string CountryCode, string HealthGroup, System.Nullable<int> School_ID, string Class, int Original_ActorID, System.DateTime Original_RegDate, System.Nullable<global::System.DateTime> Original_RevDate, bool Original_Active, byte Original_CreationType, string Original_Country, bool Original_HaveNBActor, string Original_Email, string Original_OrgNo, string Original_CompanyName, string Original_Title, string Original_LastName, string Original_FirstName, string Original_Initials, System.Nullable<global::System.DateTime> Original_BirthDate, string Original_PersonalNo, System.Nullable<byte> Original_Sex, string Original_Profession, System.Nullable<short> Original_AccountType, string Original_AccountNumber, System.Nullable<int> Original_Specialist, System.Nullable<int> Original_RespEmployee_ID, System.Nullable<int> Original_RespBusiness_ID, System.Nullable<int> Original_CustomerNo, bool Original_Protected, string Original_SocialSecurityOfficeNo, string Original_Home, string Original_Work, string Original_Fax, string Original_Mobile, string Original_Address1, string Original_Address2, string Original_City, string Original_PostalCode, string Original_MunicipalityCode, bool Original_AddressDiffer, string Original_PreLastName, System.Nullable<int> Original_Speciality, System.Nullable<global::System.DateTime> Original_ExaminationDate, System.Nullable<global::System.DateTime> Original_OPGDate, System.Nullable<global::System.DateTime> Original_BWDate, System.Nullable<global::System.DateTime> Original_XRayDate, bool Original_NBHealth, bool Original_AnaesthesiaWanted, string Original_BoxNo, System.Nullable<short> Original_LastParodontitisRisk, System.Nullable<short> Original_LastTechnicalRisk, System.Nullable<short> Original_LastGeneralRisk, System.Nullable<global::System.DateTime> Original_RegMoved, System.Nullable<global::System.DateTime> Original_RegQuitted, System.Nullable<global::System.DateTime> Original_RegDeceased, System.Nullable<short> Original_LastCariesRisk, bool Original_ShortNotice, bool Original_NotCalledByPlan, bool Original_NotCalledByDelay, bool Original_SMS, bool Original_OrthoRecord, bool Original_OrthoRetention, System.Nullable<int> Original_EconomicResp_ID, System.Nullable<int> Original_ShowPhone_ID, bool Original_OrthoActive, System.Nullable<global::System.DateTime> Original_OrthoActiveDate, System.Nullable<global::System.DateTime> Original_OrthoRetDate, int Original_ActorType, System.Nullable<int> Original_ClassicID, string Original_DisplayedName, string Original_DisplayedPersonalNo, bool Original_SpecialDisease, System.Nullable<int> Original_SubscriptionID, string Original_FreePrescriptionCardNo, System.Nullable<global::System.DateTime> Original_FreePrescriptionCardDate, System.Nullable<short> Original_PatientClass, string Original_CountryCode, string Original_HealthGroup, System.Nullable<int> Original_School_ID, string Original_Class) {
            // Slots 0 to 78 hold the new values in argument order. ActorID, like every
            // non-nullable value-type argument, is stored with no null handling, because a plain
            // int cannot be null; the cast only restates the type before the value is boxed into
            // the object-typed Value. Inserting a column anywhere in this list would shift every
            // later index, including the whole original block that starts at 79.
            this.Adapter.UpdateCommand.Parameters[0].Value = ((int)(ActorID));
            // RegDate is a required DateTime, so it never becomes DBNull. A default(DateTime)
            // passed by mistake is sent as it is, because nothing here checks the range of the
            // date.
            this.Adapter.UpdateCommand.Parameters[1].Value = ((System.DateTime)(RegDate));
            // Nullable value types all follow one pattern: HasValue sends the unwrapped value,
            // otherwise the slot gets DBNull.Value. DBNull is used because ADO.NET treats a
            // parameter whose Value is a plain null as having no value supplied, which is not the
            // same as SQL NULL. For example, RevDate passed as null leaves Parameters[2] holding
            // DBNull, while a RevDate with a value sends that DateTime.
            if ((RevDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[2].Value = ((System.DateTime)(RevDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[2].Value = global::System.DBNull.Value;
            }
            // Active is a bool and is always written, so the caller cannot leave the column
            // untouched or set it to NULL through this method.
            this.Adapter.UpdateCommand.Parameters[3].Value = ((bool)(Active));
            // Reference-type arguments use the reversed test: a null string becomes DBNull, and
            // any other string, including one made only of spaces, is sent unchanged. No trimming
            // or length check happens here, so any limit on the column is enforced, if at all,
            // only when the command runs.
            if ((Notes == null)) {
                this.Adapter.UpdateCommand.Parameters[4].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[4].Value = ((string)(Notes));
            }
            // CreationType is a non-nullable byte, so every value from 0 to 255 passes straight
            // through with no DBNull branch.
            this.Adapter.UpdateCommand.Parameters[5].Value = ((byte)(CreationType));
            if ((Country == null)) {
                this.Adapter.UpdateCommand.Parameters[6].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[6].Value = ((string)(Country));
            }
            // HaveNBActor is one of the bool columns that are written on every call, so both false
            // and true reach the database. There is no way through this method to store NULL in
            // such a column.
            this.Adapter.UpdateCommand.Parameters[7].Value = ((bool)(HaveNBActor));
            if ((Email == null)) {
                this.Adapter.UpdateCommand.Parameters[8].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[8].Value = ((string)(Email));
            }
            if ((OrgNo == null)) {
                this.Adapter.UpdateCommand.Parameters[9].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[9].Value = ((string)(OrgNo));
            }
            if ((CompanyName == null)) {
                this.Adapter.UpdateCommand.Parameters[10].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[10].Value = ((string)(CompanyName));
            }
            if ((Title == null)) {
                this.Adapter.UpdateCommand.Parameters[11].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[11].Value = ((string)(Title));
            }
            // LastName and FirstName at slots 12 and 13 are optional here: null for either one is
            // written as DBNull. Any rule that a patient must have a name is therefore not
            // enforced by this method.
            if ((LastName == null)) {
                this.Adapter.UpdateCommand.Parameters[12].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[12].Value = ((string)(LastName));
            }
            if ((FirstName == null)) {
                this.Adapter.UpdateCommand.Parameters[13].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[13].Value = ((string)(FirstName));
            }
            if ((Initials == null)) {
                this.Adapter.UpdateCommand.Parameters[14].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[14].Value = ((string)(Initials));
            }
            // BirthDate at slot 15 and PersonalNo at slot 16 are handled independently. One may be
            // DBNull while the other carries a value, and this code neither derives nor checks one
            // from the other.
            if ((BirthDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[15].Value = ((System.DateTime)(BirthDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[15].Value = global::System.DBNull.Value;
            }
            if ((PersonalNo == null)) {
                this.Adapter.UpdateCommand.Parameters[16].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[16].Value = ((string)(PersonalNo));
            }
            // Sex is a nullable byte. A value of 0 still has HasValue true and is sent as 0, so
            // only a missing value becomes DBNull, never a zero.
            if ((Sex.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[17].Value = ((byte)(Sex.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[17].Value = global::System.DBNull.Value;
            }
            if ((Profession == null)) {
                this.Adapter.UpdateCommand.Parameters[18].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[18].Value = ((string)(Profession));
            }
            // AccountType is a nullable short and AccountNumber at slot 20 is a string. Each is
            // judged on its own, so an account type may be written with a null number, or a number
            // with no type.
            if ((AccountType.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[19].Value = ((short)(AccountType.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[19].Value = global::System.DBNull.Value;
            }
            if ((AccountNumber == null)) {
                this.Adapter.UpdateCommand.Parameters[20].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[20].Value = ((string)(AccountNumber));
            }
            // Slots 21 to 24 hold four nullable ints: Specialist, RespEmployee_ID, RespBusiness_ID
            // and CustomerNo. Each passes through the HasValue test separately, so passing null
            // for one clears only that column while the others keep the values given.
            if ((Specialist.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[21].Value = ((int)(Specialist.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[21].Value = global::System.DBNull.Value;
            }
            if ((RespEmployee_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[22].Value = ((int)(RespEmployee_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[22].Value = global::System.DBNull.Value;
            }
            if ((RespBusiness_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[23].Value = ((int)(RespBusiness_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[23].Value = global::System.DBNull.Value;
            }
            if ((CustomerNo.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[24].Value = ((int)(CustomerNo.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[24].Value = global::System.DBNull.Value;
            }
            // Protected at slot 25 is a bool placed between the nullable ints and the string
            // block, and it is written directly.
            this.Adapter.UpdateCommand.Parameters[25].Value = ((bool)(Protected));
            if ((SocialSecurityOfficeNo == null)) {
                this.Adapter.UpdateCommand.Parameters[26].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[26].Value = ((string)(SocialSecurityOfficeNo));
            }
            // Slots 26 to 35 are ten consecutive strings, from SocialSecurityOfficeNo through
            // MunicipalityCode. All of them use the null-to-DBNull rule, so the caller clears any
            // one of them by passing null.
            if ((Home == null)) {
                this.Adapter.UpdateCommand.Parameters[27].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[27].Value = ((string)(Home));
            }
            if ((Work == null)) {
                this.Adapter.UpdateCommand.Parameters[28].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[28].Value = ((string)(Work));
            }
            if ((Fax == null)) {
                this.Adapter.UpdateCommand.Parameters[29].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[29].Value = ((string)(Fax));
            }
            if ((Mobile == null)) {
                this.Adapter.UpdateCommand.Parameters[30].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[30].Value = ((string)(Mobile));
            }
            if ((Address1 == null)) {
                this.Adapter.UpdateCommand.Parameters[31].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[31].Value = ((string)(Address1));
            }
            if ((Address2 == null)) {
                this.Adapter.UpdateCommand.Parameters[32].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[32].Value = ((string)(Address2));
            }
            if ((City == null)) {
                this.Adapter.UpdateCommand.Parameters[33].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[33].Value = ((string)(City));
            }
            if ((PostalCode == null)) {
                this.Adapter.UpdateCommand.Parameters[34].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[34].Value = ((string)(PostalCode));
            }
            if ((MunicipalityCode == null)) {
                this.Adapter.UpdateCommand.Parameters[35].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[35].Value = ((string)(MunicipalityCode));
            }
            // AddressDiffer at slot 36 is a bool. It is written even when every address string
            // above was null, and nothing here ties it to those strings.
            this.Adapter.UpdateCommand.Parameters[36].Value = ((bool)(AddressDiffer));
            if ((PreLastName == null)) {
                this.Adapter.UpdateCommand.Parameters[37].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[37].Value = ((string)(PreLastName));
            }
            // Speciality at slot 38 is a nullable int separate from Specialist at slot 21, and
            // both are written on each call.
            if ((Speciality.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[38].Value = ((int)(Speciality.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[38].Value = global::System.DBNull.Value;
            }
            // Slots 39 to 42 hold four nullable dates that share the HasValue rule. Each one can
            // be cleared independently by passing null, without affecting the others.
            if ((ExaminationDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[39].Value = ((System.DateTime)(ExaminationDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[39].Value = global::System.DBNull.Value;
            }
            if ((OPGDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[40].Value = ((System.DateTime)(OPGDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[40].Value = global::System.DBNull.Value;
            }
            if ((BWDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[41].Value = ((System.DateTime)(BWDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[41].Value = global::System.DBNull.Value;
            }
            if ((XRayDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[42].Value = ((System.DateTime)(XRayDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[42].Value = global::System.DBNull.Value;
            }
            // NBHealth and AnaesthesiaWanted at slots 43 and 44 are bools sent directly, with no
            // null case.
            this.Adapter.UpdateCommand.Parameters[43].Value = ((bool)(NBHealth));
            this.Adapter.UpdateCommand.Parameters[44].Value = ((bool)(AnaesthesiaWanted));
            if ((BoxNo == null)) {
                this.Adapter.UpdateCommand.Parameters[45].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[45].Value = ((string)(BoxNo));
            }
            // The risk values at slots 46, 47, 48 and 52 are nullable shorts. A stored 0 is sent
            // as 0, and only a missing value becomes DBNull. LastCariesRisk comes after the three
            // Reg dates rather than next to the other risks, which is why its slot is 52 and not
            // 49.
            if ((LastParodontitisRisk.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[46].Value = ((short)(LastParodontitisRisk.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[46].Value = global::System.DBNull.Value;
            }
            if ((LastTechnicalRisk.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[47].Value = ((short)(LastTechnicalRisk.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[47].Value = global::System.DBNull.Value;
            }
            if ((LastGeneralRisk.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[48].Value = ((short)(LastGeneralRisk.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[48].Value = global::System.DBNull.Value;
            }
            // Slots 49 to 51 hold three nullable dates. Passing a value for one does not influence
            // whether the others are written as DBNull.
            if ((RegMoved.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[49].Value = ((System.DateTime)(RegMoved.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[49].Value = global::System.DBNull.Value;
            }
            if ((RegQuitted.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[50].Value = ((System.DateTime)(RegQuitted.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[50].Value = global::System.DBNull.Value;
            }
            if ((RegDeceased.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[51].Value = ((System.DateTime)(RegDeceased.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[51].Value = global::System.DBNull.Value;
            }
            if ((LastCariesRisk.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[52].Value = ((short)(LastCariesRisk.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[52].Value = global::System.DBNull.Value;
            }
            // Slots 53 to 58 are six consecutive bools written without any null handling. Their
            // order must stay in step with the original pairs at 182 to 193.
            this.Adapter.UpdateCommand.Parameters[53].Value = ((bool)(ShortNotice));
            this.Adapter.UpdateCommand.Parameters[54].Value = ((bool)(NotCalledByPlan));
            this.Adapter.UpdateCommand.Parameters[55].Value = ((bool)(NotCalledByDelay));
            this.Adapter.UpdateCommand.Parameters[56].Value = ((bool)(SMS));
            this.Adapter.UpdateCommand.Parameters[57].Value = ((bool)(OrthoRecord));
            this.Adapter.UpdateCommand.Parameters[58].Value = ((bool)(OrthoRetention));
            // EconomicResp_ID and ShowPhone_ID at slots 59 and 60 are nullable ints that follow
            // the HasValue rule.
            if ((EconomicResp_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[59].Value = ((int)(EconomicResp_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[59].Value = global::System.DBNull.Value;
            }
            if ((ShowPhone_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[60].Value = ((int)(ShowPhone_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[60].Value = global::System.DBNull.Value;
            }
            // OrthoActive at slot 61 is a bool, followed by two nullable dates at slots 62 and 63.
            // Nothing here links the dates to the flag, so a caller can write true with no dates,
            // or false with dates present.
            this.Adapter.UpdateCommand.Parameters[61].Value = ((bool)(OrthoActive));
            if ((OrthoActiveDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[62].Value = ((System.DateTime)(OrthoActiveDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[62].Value = global::System.DBNull.Value;
            }
            if ((OrthoRetDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[63].Value = ((System.DateTime)(OrthoRetDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[63].Value = global::System.DBNull.Value;
            }
            // ActorType at slot 64 is a required int and, like ActorID, is never replaced by
            // DBNull.
            this.Adapter.UpdateCommand.Parameters[64].Value = ((int)(ActorType));
            // TS_MainActor is a byte array. This code puts the caller's array reference itself
            // into the parameter and makes no copy, so the array should stay unchanged until the
            // call returns. A null array becomes DBNull. It has no Original_ counterpart, so the
            // original block carries nothing for it.
            if ((TS_MainActor == null)) {
                this.Adapter.UpdateCommand.Parameters[65].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[65].Value = ((byte[])(TS_MainActor));
            }
            if ((ClassicID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[66].Value = ((int)(ClassicID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[66].Value = global::System.DBNull.Value;
            }
            if ((DisplayedName == null)) {
                this.Adapter.UpdateCommand.Parameters[67].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[67].Value = ((string)(DisplayedName));
            }
            // Picture at slot 68 follows the same byte-array rule. Notes, TS_MainActor and Picture
            // are the only new values without an Original_ argument. That is why the current block
            // has 79 slots while the original block carries 76 values.
            if ((Picture == null)) {
                this.Adapter.UpdateCommand.Parameters[68].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[68].Value = ((byte[])(Picture));
            }
            if ((DisplayedPersonalNo == null)) {
                this.Adapter.UpdateCommand.Parameters[69].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[69].Value = ((string)(DisplayedPersonalNo));
            }
            // SpecialDisease at slot 70 is a bool written directly.
            this.Adapter.UpdateCommand.Parameters[70].Value = ((bool)(SpecialDisease));
            // Slots 71 to 78 finish the new values. They mix nullable ints, a nullable date, a
            // nullable short and strings, and each uses the null rule that matches its type.
            if ((SubscriptionID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[71].Value = ((int)(SubscriptionID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[71].Value = global::System.DBNull.Value;
            }
            if ((FreePrescriptionCardNo == null)) {
                this.Adapter.UpdateCommand.Parameters[72].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[72].Value = ((string)(FreePrescriptionCardNo));
            }
            if ((FreePrescriptionCardDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[73].Value = ((System.DateTime)(FreePrescriptionCardDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[73].Value = global::System.DBNull.Value;
            }
            if ((PatientClass.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[74].Value = ((short)(PatientClass.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[74].Value = global::System.DBNull.Value;
            }
            if ((CountryCode == null)) {
                this.Adapter.UpdateCommand.Parameters[75].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[75].Value = ((string)(CountryCode));
            }
            if ((HealthGroup == null)) {
                this.Adapter.UpdateCommand.Parameters[76].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[76].Value = ((string)(HealthGroup));
            }
            if ((School_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[77].Value = ((int)(School_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[77].Value = global::System.DBNull.Value;
            }
            // Class at slot 78 is the last new value; the next index, 79, begins the original
            // values.
            if ((Class == null)) {
                this.Adapter.UpdateCommand.Parameters[78].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[78].Value = ((string)(Class));
            }
            // Original_ActorID at slot 79 is the only original value with no flag slot in front of
            // it. From 80 onward every original takes two slots, an even-numbered flag followed by
            // an odd-numbered value, up to 228 and 229. Keeping this parity intact is what keeps
            // each flag next to its value.
            this.Adapter.UpdateCommand.Parameters[79].Value = ((int)(Original_ActorID));
            // The flag for a non-nullable original is a constant boxed int 0, because
            // Original_RegDate as a DateTime can never be missing. The same constant is used for
            // every bool, byte and int original below.
            this.Adapter.UpdateCommand.Parameters[80].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[81].Value = ((System.DateTime)(Original_RegDate));
            // A nullable original always sets its two slots together. A value gives flag 0
            // followed by the value, and a missing value gives flag 1 followed by DBNull. Flag 1
            // therefore means exactly "the original was NULL". The flags are boxed Int32 values,
            // not bools.
            if ((Original_RevDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[82].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[83].Value = ((System.DateTime)(Original_RevDate.Value));
            }
            else {
                // Example: an Original_RevDate of null sets Parameters[82] to 1 and Parameters[83]
                // to DBNull; a RevDate with a value sets 82 to 0 and 83 to that DateTime.
                this.Adapter.UpdateCommand.Parameters[82].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[83].Value = global::System.DBNull.Value;
            }
            // Active's pair is 84 and 85, and its flag is fixed at 0 because a bool original
            // always has a value.
            this.Adapter.UpdateCommand.Parameters[84].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[85].Value = ((bool)(Original_Active));
            // CreationType's pair is 86 and 87, again with a fixed 0 flag because the byte cannot
            // be missing.
            this.Adapter.UpdateCommand.Parameters[86].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[87].Value = ((byte)(Original_CreationType));
            // String originals test for null first, so the flag 1 sits in the first branch here,
            // while nullable value types set 1 in the else branch. The flag means the same thing
            // in both shapes.
            if ((Original_Country == null)) {
                this.Adapter.UpdateCommand.Parameters[88].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[89].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[88].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[89].Value = ((string)(Original_Country));
            }
            this.Adapter.UpdateCommand.Parameters[90].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[91].Value = ((bool)(Original_HaveNBActor));
            // Example: an Original_Email of null sets slot 92 to 1 and slot 93 to DBNull, while
            // any non-null text sets 92 to 0 and puts that same string into 93.
            if ((Original_Email == null)) {
                this.Adapter.UpdateCommand.Parameters[92].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[93].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[92].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[93].Value = ((string)(Original_Email));
            }
            if ((Original_OrgNo == null)) {
                this.Adapter.UpdateCommand.Parameters[94].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[95].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[94].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[95].Value = ((string)(Original_OrgNo));
            }
            if ((Original_CompanyName == null)) {
                this.Adapter.UpdateCommand.Parameters[96].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[97].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[96].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[97].Value = ((string)(Original_CompanyName));
            }
            if ((Original_Title == null)) {
                this.Adapter.UpdateCommand.Parameters[98].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[99].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[98].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[99].Value = ((string)(Original_Title));
            }
            // Original_LastName, Original_FirstName and Original_Initials fill slots 100 to 105.
            // They are independent of the new values at slots 12 to 14, so the caller must pass
            // what was read, not the edited text. Passing the edited value in both places gives
            // the command the new text as the original too.
            if ((Original_LastName == null)) {
                this.Adapter.UpdateCommand.Parameters[100].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[101].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[100].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[101].Value = ((string)(Original_LastName));
            }
            if ((Original_FirstName == null)) {
                this.Adapter.UpdateCommand.Parameters[102].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[103].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[102].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[103].Value = ((string)(Original_FirstName));
            }
            if ((Original_Initials == null)) {
                this.Adapter.UpdateCommand.Parameters[104].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[105].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[104].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[105].Value = ((string)(Original_Initials));
            }
            if ((Original_BirthDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[106].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[107].Value = ((System.DateTime)(Original_BirthDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[106].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[107].Value = global::System.DBNull.Value;
            }
            if ((Original_PersonalNo == null)) {
                this.Adapter.UpdateCommand.Parameters[108].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[109].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[108].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[109].Value = ((string)(Original_PersonalNo));
            }
            // Example: an Original_Sex holding 2 sets slot 110 to 0 and slot 111 to the byte 2. If
            // it was missing, 110 becomes 1 and 111 DBNull. A stored 0 counts as a value and still
            // gives flag 0.
            if ((Original_Sex.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[110].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[111].Value = ((byte)(Original_Sex.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[110].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[111].Value = global::System.DBNull.Value;
            }
            if ((Original_Profession == null)) {
                this.Adapter.UpdateCommand.Parameters[112].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[113].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[112].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[113].Value = ((string)(Original_Profession));
            }
            if ((Original_AccountType.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[114].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[115].Value = ((short)(Original_AccountType.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[114].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[115].Value = global::System.DBNull.Value;
            }
            if ((Original_AccountNumber == null)) {
                this.Adapter.UpdateCommand.Parameters[116].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[117].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[116].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[117].Value = ((string)(Original_AccountNumber));
            }
            // The originals of Specialist, RespEmployee_ID, RespBusiness_ID and CustomerNo occupy
            // slots 118 to 125, in the same order as their new values at slots 21 to 24.
            if ((Original_Specialist.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[118].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[119].Value = ((int)(Original_Specialist.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[118].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[119].Value = global::System.DBNull.Value;
            }
            if ((Original_RespEmployee_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[120].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[121].Value = ((int)(Original_RespEmployee_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[120].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[121].Value = global::System.DBNull.Value;
            }
            if ((Original_RespBusiness_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[122].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[123].Value = ((int)(Original_RespBusiness_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[122].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[123].Value = global::System.DBNull.Value;
            }
            if ((Original_CustomerNo.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[124].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[125].Value = ((int)(Original_CustomerNo.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[124].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[125].Value = global::System.DBNull.Value;
            }
            // Protected's flag at slot 126 is fixed at 0, and its bool value sits at 127.
            this.Adapter.UpdateCommand.Parameters[126].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[127].Value = ((bool)(Original_Protected));
            // Slots 128 to 147 are ten string pairs in the same order as the new values at slots
            // 26 to 35, each pair being the flag followed by the value.
            if ((Original_SocialSecurityOfficeNo == null)) {
                this.Adapter.UpdateCommand.Parameters[128].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[129].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[128].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[129].Value = ((string)(Original_SocialSecurityOfficeNo));
            }
            if ((Original_Home == null)) {
                this.Adapter.UpdateCommand.Parameters[130].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[131].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[130].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[131].Value = ((string)(Original_Home));
            }
            if ((Original_Work == null)) {
                this.Adapter.UpdateCommand.Parameters[132].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[133].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[132].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[133].Value = ((string)(Original_Work));
            }
            if ((Original_Fax == null)) {
                this.Adapter.UpdateCommand.Parameters[134].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[135].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[134].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[135].Value = ((string)(Original_Fax));
            }
            if ((Original_Mobile == null)) {
                this.Adapter.UpdateCommand.Parameters[136].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[137].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[136].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[137].Value = ((string)(Original_Mobile));
            }
            if ((Original_Address1 == null)) {
                this.Adapter.UpdateCommand.Parameters[138].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[139].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[138].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[139].Value = ((string)(Original_Address1));
            }
            if ((Original_Address2 == null)) {
                this.Adapter.UpdateCommand.Parameters[140].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[141].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[140].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[141].Value = ((string)(Original_Address2));
            }
            if ((Original_City == null)) {
                this.Adapter.UpdateCommand.Parameters[142].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[143].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[142].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[143].Value = ((string)(Original_City));
            }
            if ((Original_PostalCode == null)) {
                this.Adapter.UpdateCommand.Parameters[144].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[145].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[144].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[145].Value = ((string)(Original_PostalCode));
            }
            if ((Original_MunicipalityCode == null)) {
                this.Adapter.UpdateCommand.Parameters[146].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[147].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[146].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[147].Value = ((string)(Original_MunicipalityCode));
            }
            // AddressDiffer's pair is 148 and 149, with a constant 0 flag.
            this.Adapter.UpdateCommand.Parameters[148].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[149].Value = ((bool)(Original_AddressDiffer));
            if ((Original_PreLastName == null)) {
                this.Adapter.UpdateCommand.Parameters[150].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[151].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[150].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[151].Value = ((string)(Original_PreLastName));
            }
            // Slots 152 to 161 mirror the new values at slots 38 to 42: Speciality first, then the
            // four nullable dates, each as a flag and value pair.
            if ((Original_Speciality.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[152].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[153].Value = ((int)(Original_Speciality.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[152].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[153].Value = global::System.DBNull.Value;
            }
            if ((Original_ExaminationDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[154].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[155].Value = ((System.DateTime)(Original_ExaminationDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[154].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[155].Value = global::System.DBNull.Value;
            }
            if ((Original_OPGDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[156].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[157].Value = ((System.DateTime)(Original_OPGDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[156].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[157].Value = global::System.DBNull.Value;
            }
            if ((Original_BWDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[158].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[159].Value = ((System.DateTime)(Original_BWDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[158].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[159].Value = global::System.DBNull.Value;
            }
            if ((Original_XRayDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[160].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[161].Value = ((System.DateTime)(Original_XRayDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[160].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[161].Value = global::System.DBNull.Value;
            }
            // NBHealth and AnaesthesiaWanted take the pairs 162/163 and 164/165, each with its
            // flag fixed at 0.
            this.Adapter.UpdateCommand.Parameters[162].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[163].Value = ((bool)(Original_NBHealth));
            this.Adapter.UpdateCommand.Parameters[164].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[165].Value = ((bool)(Original_AnaesthesiaWanted));
            // BoxNo's pair is 166 and 167; a null original gives flag 1 and DBNull, as with the
            // other strings.
            if ((Original_BoxNo == null)) {
                this.Adapter.UpdateCommand.Parameters[166].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[167].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[166].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[167].Value = ((string)(Original_BoxNo));
            }
            // The risk and Reg-date originals run from 168 to 181 in the same order as their new
            // values: three risks, three dates, then LastCariesRisk last at 180 and 181.
            if ((Original_LastParodontitisRisk.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[168].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[169].Value = ((short)(Original_LastParodontitisRisk.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[168].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[169].Value = global::System.DBNull.Value;
            }
            if ((Original_LastTechnicalRisk.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[170].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[171].Value = ((short)(Original_LastTechnicalRisk.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[170].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[171].Value = global::System.DBNull.Value;
            }
            if ((Original_LastGeneralRisk.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[172].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[173].Value = ((short)(Original_LastGeneralRisk.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[172].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[173].Value = global::System.DBNull.Value;
            }
            if ((Original_RegMoved.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[174].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[175].Value = ((System.DateTime)(Original_RegMoved.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[174].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[175].Value = global::System.DBNull.Value;
            }
            if ((Original_RegQuitted.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[176].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[177].Value = ((System.DateTime)(Original_RegQuitted.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[176].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[177].Value = global::System.DBNull.Value;
            }
            if ((Original_RegDeceased.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[178].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[179].Value = ((System.DateTime)(Original_RegDeceased.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[178].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[179].Value = global::System.DBNull.Value;
            }
            if ((Original_LastCariesRisk.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[180].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[181].Value = ((short)(Original_LastCariesRisk.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[180].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[181].Value = global::System.DBNull.Value;
            }
            // Six bool originals fill slots 182 to 193. Each pair is a constant 0 flag followed by
            // the bool, in the same order as the new values at slots 53 to 58.
            this.Adapter.UpdateCommand.Parameters[182].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[183].Value = ((bool)(Original_ShortNotice));
            this.Adapter.UpdateCommand.Parameters[184].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[185].Value = ((bool)(Original_NotCalledByPlan));
            this.Adapter.UpdateCommand.Parameters[186].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[187].Value = ((bool)(Original_NotCalledByDelay));
            this.Adapter.UpdateCommand.Parameters[188].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[189].Value = ((bool)(Original_SMS));
            this.Adapter.UpdateCommand.Parameters[190].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[191].Value = ((bool)(Original_OrthoRecord));
            this.Adapter.UpdateCommand.Parameters[192].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[193].Value = ((bool)(Original_OrthoRetention));
            // The originals of EconomicResp_ID and ShowPhone_ID take slots 194 to 197 under the
            // nullable rule.
            if ((Original_EconomicResp_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[194].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[195].Value = ((int)(Original_EconomicResp_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[194].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[195].Value = global::System.DBNull.Value;
            }
            if ((Original_ShowPhone_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[196].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[197].Value = ((int)(Original_ShowPhone_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[196].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[197].Value = global::System.DBNull.Value;
            }
            // OrthoActive's pair 198/199 has a fixed flag, and its two nullable dates follow at
            // slots 200 to 203.
            this.Adapter.UpdateCommand.Parameters[198].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[199].Value = ((bool)(Original_OrthoActive));
            if ((Original_OrthoActiveDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[200].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[201].Value = ((System.DateTime)(Original_OrthoActiveDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[200].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[201].Value = global::System.DBNull.Value;
            }
            if ((Original_OrthoRetDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[202].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[203].Value = ((System.DateTime)(Original_OrthoRetDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[202].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[203].Value = global::System.DBNull.Value;
            }
            // ActorType's pair is 204 and 205, with a constant 0 flag because the int is required.
            this.Adapter.UpdateCommand.Parameters[204].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[205].Value = ((int)(Original_ActorType));
            // The originals skip TS_MainActor here, so the ClassicID pair at 206/207 corresponds
            // to the new value at slot 66, and DisplayedName at 208/209 corresponds to slot 67.
            if ((Original_ClassicID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[206].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[207].Value = ((int)(Original_ClassicID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[206].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[207].Value = global::System.DBNull.Value;
            }
            if ((Original_DisplayedName == null)) {
                this.Adapter.UpdateCommand.Parameters[208].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[209].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[208].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[209].Value = ((string)(Original_DisplayedName));
            }
            // Picture has no original, so Original_DisplayedPersonalNo at 210/211 follows
            // DisplayedName directly and corresponds to the new value at slot 69.
            if ((Original_DisplayedPersonalNo == null)) {
                this.Adapter.UpdateCommand.Parameters[210].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[211].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[210].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[211].Value = ((string)(Original_DisplayedPersonalNo));
            }
            // SpecialDisease's pair is 212 and 213, with its flag fixed at 0.
            this.Adapter.UpdateCommand.Parameters[212].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[213].Value = ((bool)(Original_SpecialDisease));
            // The remaining pairs, from 214 to 229, mirror the new values at slots 71 to 78 in
            // order.
            if ((Original_SubscriptionID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[214].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[215].Value = ((int)(Original_SubscriptionID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[214].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[215].Value = global::System.DBNull.Value;
            }
            if ((Original_FreePrescriptionCardNo == null)) {
                this.Adapter.UpdateCommand.Parameters[216].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[217].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[216].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[217].Value = ((string)(Original_FreePrescriptionCardNo));
            }
            if ((Original_FreePrescriptionCardDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[218].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[219].Value = ((System.DateTime)(Original_FreePrescriptionCardDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[218].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[219].Value = global::System.DBNull.Value;
            }
            if ((Original_PatientClass.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[220].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[221].Value = ((short)(Original_PatientClass.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[220].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[221].Value = global::System.DBNull.Value;
            }
            if ((Original_CountryCode == null)) {
                this.Adapter.UpdateCommand.Parameters[222].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[223].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[222].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[223].Value = ((string)(Original_CountryCode));
            }
            if ((Original_HealthGroup == null)) {
                this.Adapter.UpdateCommand.Parameters[224].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[225].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[224].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[225].Value = ((string)(Original_HealthGroup));
            }
            if ((Original_School_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[226].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[227].Value = ((int)(Original_School_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[226].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[227].Value = global::System.DBNull.Value;
            }
            // Class is the final pair at 228 and 229, so the command needs at least 230
            // parameters. An index beyond its parameter collection makes the indexer throw before
            // the connection is touched, while the slots already set remain on the command. Every
            // slot from 0 to 229 is overwritten on each call, so none of these values carries over
            // from an earlier call.
            if ((Original_Class == null)) {
                this.Adapter.UpdateCommand.Parameters[228].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[229].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[228].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[229].Value = ((string)(Original_Class));
            }
            // The state is read before anything changes so that the finally block can restore it.
            // A connection the caller already opened is left open, and one found closed is closed
            // again.
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.UpdateCommand.Connection.State;
            // ConnectionState is a flags enumeration, so the Open bit is masked out rather than
            // compared for equality. A state such as Open combined with Executing still counts as
            // open and is not reopened. A Broken connection lacks the Open bit, so Open is called
            // on it.
            if (((this.Adapter.UpdateCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                // Open sits outside the try block: if it throws, no command has run and there is
                // nothing for the finally block to close.
                this.Adapter.UpdateCommand.Connection.Open();
            }
            // The result is declared before the try so that it can be returned after the finally
            // block has run.
            int returnValue;
            try {
                // ExecuteNonQuery runs the statement once and returns the number of affected rows
                // that the provider reports. Nothing here checks that count, so a result of 0,
                // meaning no row met the command's conditions, is passed back rather than raised
                // as an error.
                returnValue = this.Adapter.UpdateCommand.ExecuteNonQuery();
            }
            finally {
                // Only an exact Closed state triggers closing. A connection that was Broken before
                // the call is not closed here, and one the caller had open stays open, even when
                // the command failed, because the finally block runs on both paths.
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.UpdateCommand.Connection.Close();
                }
            }
            // The caller receives the raw count and decides whether 0, or any count other than 1,
            // is acceptable.
            return returnValue;
        }
    }
}
