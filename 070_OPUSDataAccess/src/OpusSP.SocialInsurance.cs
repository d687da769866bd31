/*
 * Builds the text of SQL Server CREATE PROCEDURE scripts, one per public method, and returns each
 * in an SP object whose constructor gets the procedure name, an app version and a number, with the
 * script placed in CommandLine. Each method's OpusDB attribute repeats that same name, version and
 * number, with a further number before them. Most methods build the script in the class-level
 * _commandLine string after resetting it to empty; InsertRecord uses a local string and
 * SelectCustomer a StringBuilder. Several scripts EXEC other procedures, so those must exist in
 * the database when the calling procedure runs. No method here executes SQL; each only returns
 * text.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        [OpusDB("UpdateLnkActorGroup",5712, OpusAppVer.Opus60, 0)]
        public SP UpdateLnkActorGroup()
        {
         
                    SP mySP = new SP("UpdateLnkActorGroup", OpusAppVer.Opus60, 0);
                    // The reset clears whatever text the previous builder left in the shared
                    // _commandLine; without it this script would be appended to that earlier one.
                    _commandLine ="";
_commandLine += "  CREATE PROCEDURE dbo.UpdateLnkActorGroup\n";
_commandLine += "(\n";
_commandLine += "@ActorID int,\n";
_commandLine += "@ActorGroupID int\n";
_commandLine += ")\n";
_commandLine += "\n";
_commandLine += "AS\n";
// NOCOUNT ON stops rows-affected messages for the update from being sent to the client.
_commandLine += "SET NOCOUNT ON\n";
_commandLine += "update lnkActorGroup set Actor_ID = @ActorID,  \n";
_commandLine += "ActorGroup_ID = @ActorGroupID\n";
_commandLine += "where Actor_ID = @ActorID\n";
_commandLine += "\t\n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        /// <summary>
        /// Builds an insert, update or delete for one password of one type per actor, guarded by
        /// the row's timestamp: the caller passes the TS_PasswordActor it last read, and the delete
        /// or update only touches the row while that value still matches.
        /// </summary>
        [OpusDB("UpdatePasswordActor",5800, OpusAppVer.Opus70, 1934)]
        public SP UpdatePasswordActor()
        {
         
                    SP mySP = new SP("UpdatePasswordActor", OpusAppVer.Opus70, 1934);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.UpdatePasswordActor\n";
_commandLine += "( \n";
_commandLine += "\t@ActorID int, \n";
_commandLine += "\t@TS_PasswordActor timestamp, \n";
_commandLine += "\t@PasswordType tinyint, \n";
_commandLine += "\t@ActorPassword varbinary(MAX) \n";
_commandLine += ") \n";
_commandLine += "AS \n";
// NOCOUNT is OFF here, unlike most procedures in this file, so rows-affected counts reach the
// client; a stale @TS_PasswordActor makes the delete or update match zero rows, and that zero is
// how a caller can tell.
_commandLine += "SET NOCOUNT OFF; \n";
// Both tests are needed: DATALENGTH of NULL is NULL, so the first comparison is not true for a
// null password and only the IS NULL test catches it, while an empty varbinary of length 0 is
// caught by the first.
_commandLine += "IF (DATALENGTH (@ActorPassword) = 0 OR @ActorPassword is null) \n";
_commandLine += "\tDelete PasswordActor where ActorID = @ActorID AND PasswordType = @PasswordType AND (TS_PasswordActor = @TS_PasswordActor)\n";
_commandLine += "ELSE \n";
_commandLine += "BEGIN\n";
// The existence test uses actor and type only, not the timestamp, so an existing row whose
// timestamp no longer matches goes to the UPDATE branch and changes nothing, rather than falling
// through to a second INSERT.
_commandLine += "\tIF EXISTS(Select ActorID from PasswordActor where ActorID = @ActorID AND PasswordType = @PasswordType)\n";
_commandLine += "\t\tUPDATE PasswordActor \n";
_commandLine += "\t\tSET  ActorPassword = @ActorPassword\n";
_commandLine += "\t\tWHERE   ActorID = @ActorID AND PasswordType = @PasswordType AND (TS_PasswordActor = @TS_PasswordActor)\t\t\n";
_commandLine += "\tELSE\n";
// TS_PasswordActor is not in the insert's column list, so the value passed for it plays no part on
// this branch.
_commandLine += "\t\tINSERT INTO [PasswordActor]([ActorID], [PasswordType], [ActorPassword])\n";
_commandLine += "\t\tVALUES(@ActorID,@PasswordType,@ActorPassword)\n";
_commandLine += "\n";
_commandLine += "END\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        [OpusDB("SelectPasswordByActorID",5805, OpusAppVer.Opus60, 0)]
        public SP SelectPasswordByActorID()
        {
         
                    SP mySP = new SP("SelectPasswordByActorID", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectPasswordByActorID\n";
_commandLine += "@ActorID int,\n";
_commandLine += "@PasswordType tinyint = 0 \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tPasswordActor \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "if  (@PasswordType <> 0) \n";
_commandLine += "\tSELECT [ActorID], [TS_PasswordActor], [PasswordType], [ActorPassword]\n";
_commandLine += "\tFROM [PasswordActor]\n";
_commandLine += "\tWHERE ActorID = @ActorID AND PasswordType = @PasswordType\n";
_commandLine += "else \n";
_commandLine += "\tSELECT [ActorID], [TS_PasswordActor], [PasswordType], [ActorPassword]\n";
_commandLine += "\tFROM [PasswordActor]\n";
_commandLine += "\tWHERE ActorID = @ActorID\n";
_commandLine += "\n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        [OpusDB("InsertLnkActorGroup",5713, OpusAppVer.Opus60, 0)]
        public SP InsertLnkActorGroup()
        {
         
                    SP mySP = new SP("InsertLnkActorGroup", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += " CREATE PROCEDURE dbo.InsertLnkActorGroup\n";
_commandLine += "\n";
_commandLine += "\t(\n";
_commandLine += "\t\t@ActorID int,\n";
_commandLine += "\t\t@ActorGroupID int output,\n";
_commandLine += "\t\t@GroupName varchar(20)\n";
_commandLine += "\t)\n";
_commandLine += "\n";
_commandLine += "AS\n";
_commandLine += "\tSET NOCOUNT ON\n";
_commandLine += "\tif(@ActorGroupID < 0) begin\n";
_commandLine += "\t\tinsert into ActorGroup values(@GroupName)\n";
// @@identity is read straight after the ActorGroup insert and before the link insert, because it
// holds the last identity value generated in the session and could change once another insert
// runs.
_commandLine += "\t\tset @ActorGroupID = @@identity\n";
_commandLine += "\tend\n";
_commandLine += "\t\n";
_commandLine += "\t\n";
_commandLine += "\t\n";
_commandLine += "\tinsert into lnkActorGroup (Actor_ID, ActorGroup_ID) \n";
_commandLine += "\tvalues(@ActorID, @ActorGroupID)\n";
_commandLine += "\t\n";
_commandLine += "\t\n";
_commandLine += "\t\n";
// The group id comes back as a one-column result set as well as through the output parameter, so a
// caller can read it either way.
_commandLine += "\tselect @ActorGroupID as ActorGroup_ID\n";
_commandLine += "\t\n";
_commandLine += "\t\n";
_commandLine += "\tRETURN \n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        [OpusDB("SelectPatientDynamicByIDNO",5714, OpusAppVer.Opus60, 0, OpusBuild.Norway)]
        public SP SelectPatientDynamicByIDNO()
        {
         
                    SP mySP = new SP("SelectPatientDynamicByIDNO", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += "\t\t\t\n";
_commandLine += "CREATE PROCEDURE dbo.SelectPatientDynamicByIDNO \n";
_commandLine += "@PatientID int \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tNOPatientActor \t\tAlways \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT * FROM NOPatientActor where ActorID = @PatientID\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        /// <summary>
        /// Builds a select of four SMSSettings columns for one business; the result set is empty
        /// when the business has no settings row.
        /// </summary>
        [OpusDB("SelectSMSSettingsByBusinessID",2400, OpusAppVer.Opus60, 1138)]
        public SP SelectSMSSettingsByBusinessID()
        {
         
                    SP mySP = new SP("SelectSMSSettingsByBusinessID", OpusAppVer.Opus60, 1138);
                    _commandLine ="";
_commandLine += "\n";
_commandLine += "  CREATE PROCEDURE dbo.SelectSMSSettingsByBusinessID \n";
_commandLine += "@BusinessID int \n";
_commandLine += " AS \n";
_commandLine += " /* \n";
_commandLine += "Returns: \n";
_commandLine += "Table SMSSettings \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT Business_ID, UseSMS, SenderID, Created\n";
_commandLine += "FROM SMSSettings \n";
_commandLine += "WHERE Business_ID = @BusinessID\n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        /// <summary>
        /// Builds a procedure returning two result sets in a fixed order, which a reader must
        /// consume in that order. The first is at most one PeriodontalEx row for the patient with
        /// Status 0, picked by ordering on PDate, not on Pocket; when two exams share the latest
        /// date, the higher PeriodontalExID comes first. The second is the patient's Journal rows
        /// matching the code filter, oldest Dato first.
        /// </summary>
        [OpusDB("SelectPeriodontalDeepestPocketByPatientID",2410, OpusAppVer.Opus71, 2549)]
        public SP SelectPeriodontalDeepestPocketByPatientID()
        {
         
                    SP mySP = new SP("SelectPeriodontalDeepestPocketByPatientID", OpusAppVer.Opus71, 2549);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectPeriodontalDeepestPocketByPatientID\n";
_commandLine += "@PatientID int \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tPeriodontalEx \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT TOP 1 PeriodontalExID, PDate, Pocket \n";
_commandLine += "FROM PeriodontalEx \n";
_commandLine += "WHERE Customer_ID = @PatientID AND Status = 0\n";
_commandLine += "ORDER BY PDate DESC, PeriodontalExID DESC\n";
_commandLine += "\n";
// The codes are filtered differently: 28000 and 28200 count only when Status is not 'P', while
// 10300 counts whatever its Status. A 28000 or 28200 row with a null Status is also left out,
// since NOT (NULL = 'P') is not true.
_commandLine += "SELECT * FROM Journal WHERE PID = @PatientID AND ((Kode IN (28000, 28200) AND NOT Status = 'P') OR ( Kode = 10300)) ORDER BY Dato\n";
_commandLine += "\n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }





        /// <summary>
        /// Builds the Journal insert. Every parameter has a default, so a caller may pass any
        /// subset; omitted ones store NULL, except Fakturert, Garanti and ForhojdErs, which store
        /// 0. The script is assembled in a local string, so this builder leaves the shared
        /// _commandLine untouched.
        /// </summary>
        [OpusDB("InsertRecord",2460, OpusAppVer.Opus71, 2435)]
        public SP InsertRecord()
        {
            SP mySP = new SP("InsertRecord", OpusAppVer.Opus71, 2435);
            string commandLine = "";
            commandLine += "            CREATE PROCEDURE dbo.InsertRecord\n";
            commandLine += "(\n";
            commandLine += "@BID int = null,\n";
            commandLine += "@RID int = null,\n";
            commandLine += "@PID int = null,\n";
            commandLine += "@Kode\tsmallint = null,\n";
            commandLine += "@Tekst varchar(5000) = null,\n";
            commandLine += "@Fakturert bit = 0,\n";
            commandLine += "@Status varchar(10) = null,\n";
            commandLine += "@Hon decimal(18,2) = null,\n";
            commandLine += "@Takst varchar(1) = null,\n";
            commandLine += "@UtskTekst varchar(80) = null,\n";
            commandLine += "@TakstID varchar(10) = null,\n";
            commandLine += "@User_ID int = null,\n";
            commandLine += "@InternalCode varchar(6) = null,\n";
            commandLine += "@PriceCode varchar(10) = null,\n";
            commandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            commandLine += "@Price_GUID uniqueidentifier  = null,\n";
            commandLine += "@BehDato DateTime = NULL,\n";
            commandLine += "\n";
            commandLine += "--svenska fält.......\n";
            commandLine += "@TVR99 bit = null,\n";
            commandLine += "@FKHon decimal(18,2) = null,\n";
            commandLine += "@FKHon2 decimal(18,2) = null,\n";
            commandLine += "@Fordeling varchar(2) = null,\n";
            commandLine += "@Garanti bit = 0,\n";
            commandLine += "@AID int = null,\n";
            commandLine += "@ForhojdErs bit = 0,\n";
            commandLine += "@AHon decimal(18,2) = null,\n";
            commandLine += "@CodeX smallint = null,\n";  
            commandLine += "@CodeY smallint = null,\n";
            commandLine += "@RefTBID int = null,\n";
            commandLine += "\t\t\t\t\n";
            commandLine += "@StudentActor_ID int = null)\n";
            commandLine += "AS\n";
            commandLine += "SET NOCOUNT OFF\n";
            commandLine += "\n";
            // Dato has no parameter: the VALUES list fills it with getDate(), the server's clock
            // at insert time, while BehDato comes from the caller and stays NULL when omitted.
            commandLine += "INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, BehDato, Fakturert, Status, Hon, Takst, UtskTekst, TakstID, [User_ID], InternalCode, PriceCode, PriceList_GUID, Price_GUID\n";
            commandLine += ",TVR99, FKHon, FKHon2, Fordeling, Garanti, AID, ForhojdErs, AHon, CodeX, CodeY, RefTBID, StudentActor_ID)\n";
            commandLine += "VALUES(@BID, @RID,@PID, @Kode, @Tekst, getDate(), @BehDato, @Fakturert, @Status, @Hon, @Takst, @UtskTekst, @TakstID, @User_ID, @InternalCode, @PriceCode, @PriceList_GUID, @Price_GUID\n";
            commandLine += ",@TVR99, @FKHon, @FKHon2, @Fordeling, @Garanti, @AID, @ForhojdErs, @AHon, @CodeX, @CodeY, @RefTBID, @StudentActor_ID)\n";
            commandLine += "\n";
            // @@Identity holds the identity just generated in this session, so when that is
            // Journal's ID the select returns the new row with every column, including
            // server-filled ones such as Dato.
            commandLine += " SELECT * FROM Journal WHERE ID = @@Identity\n";
            mySP.CommandLine = commandLine;
            return mySP;
        }

        [OpusDB("UpdateRecord",2461, OpusAppVer.Opus71, 2041)]
        public SP UpdateRecord()
        {
            SP mySP = new SP("UpdateRecord", OpusAppVer.Opus71, 2041);
            _commandLine ="";
            _commandLine += "            CREATE PROCEDURE dbo.UpdateRecord\n";
            _commandLine += "(\n";
            _commandLine += "@ID int,\n";
            _commandLine += "@BID int = null,\n";
            _commandLine += "@RID int = null,\n";
            _commandLine += "@PID int = null,\n";
            _commandLine += "@Kode\tsmallint = null,\n";
            _commandLine += "@Tekst varchar(5000) = null,\n";
            _commandLine += "@Fakturert bit = 0,\n";
            _commandLine += "@Status varchar(1) = null,\n";
            _commandLine += "@Hon decimal(18,2) = null,\n";
            _commandLine += "@Takst varchar(1) = null,\n";
            _commandLine += "@UtskTekst varchar(80) = null,\n";
            _commandLine += "@TakstID varchar(10) = null,\n";
            _commandLine += "@User_ID int = null,\n";
            _commandLine += "@InternalCode varchar(6) = null,\n";
            _commandLine += "@PriceCode varchar(10) = null,\n";
            _commandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            _commandLine += "@Price_GUID uniqueidentifier  = null,\n";
            _commandLine += "\n";
            _commandLine += "--svenska fält.......\n";
            _commandLine += "@TVR99 bit = null,\n";
            _commandLine += "@FKHon decimal(18,2) = null,\n";
            _commandLine += "@FKHon2 decimal(18,2) = null,\n";
            _commandLine += "@Fordeling varchar(2) = null,\n";
            _commandLine += "@Garanti bit = 0,\n";
            _commandLine += "@AID int = null,\n";
            _commandLine += "@ForhojdErs bit = 0,\n";
            _commandLine += "@AHon decimal(18,2) = null,\n";
            _commandLine += "@CodeX smallint = null\n";
            _commandLine += "\t\t\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "UPDATE Journal\n";
            _commandLine += "SET BID = @BID, RID = @RID, PID = @PID, Kode = @Kode, Tekst = @Tekst, Fakturert = @Fakturert,\n";
            _commandLine += "Status = @Status, Hon = @Hon, Takst = @Takst, UtskTekst = @UtskTekst, TakstID = @TakstID,\n";
            _commandLine += "[User_ID] = @User_ID, InternalCode = @InternalCode, PriceCode = @PriceCode, PriceList_GUID = @PriceList_GUID, Price_GUID = @Price_GUID,\n";
            _commandLine += "TVR99 = @TVR99, FKHon = @FKHon, FKHon2 = @FKHon2, Fordeling = @Fordeling, Garanti = @Garanti, AID = @AID, ForhojdErs = @ForhojdErs, AHon = @AHon, CodeX = @CodeX\n";
            _commandLine += "WHERE [ID] = @ID\n";
            _commandLine += "\n";
            // The row is read back so the caller gets the stored values; if no row has @ID, the
            // update changes nothing and this select returns an empty result set.
            _commandLine += " SELECT * FROM Journal WHERE [ID] = @ID\n";
            mySP.CommandLine = _commandLine;
            return mySP;
        }

        /// <summary>
        /// Builds a delete of the Journal row with the given ID; with NOCOUNT OFF the rows-affected
        /// count reaches the client, so a count of 0 tells the caller that no such row existed.
        /// </summary>
        [OpusDB("DeleteRecord",2462, OpusAppVer.Opus60, 0)]
        public SP DeleteRecord()
        {
            SP mySP = new SP("DeleteRecord", OpusAppVer.Opus60, 0);
            _commandLine ="";
            _commandLine += "            CREATE PROCEDURE dbo.DeleteRecord\n";
            _commandLine += "(\n";
            _commandLine += "@ID int\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\tDELETE FROM Journal\n";
            _commandLine += "\tWHERE [ID] = @ID\n";
            mySP.CommandLine = _commandLine;
            return mySP;
        }
   

  

        /// <summary>
        /// Builds the customer read as two result sets in order: the customer row joined with its
        /// CountyActor columns, then the actor's groups from Selectactorgroupsbyactorid.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 2977)]
        public SP SelectCustomer()
        {
            SP mySP = new SP("SelectCustomer", OpusAppVer.Opus71, 2977);

            // Being local, the StringBuilder leaves the shared _commandLine untouched, and it
            // spares rebuilding the string on each of the many Append calls.
            System.Text.StringBuilder commandLine = new System.Text.StringBuilder();
            commandLine.Append("CREATE PROCEDURE dbo.SelectCustomer @ActorID INT \n");
            commandLine.Append("AS \n");
            // ActorID is the only column qualified with its table because the join compares it in
            // both Customer and CountyActor, so an unqualified name would be ambiguous; each other
            // name must exist in only one of the two tables for the procedure to run.
            commandLine.Append("    SELECT Customer.ActorID, \n");
            commandLine.Append("           TS_MainActor, \n");
            commandLine.Append("           ClassicID, \n");
            commandLine.Append("           ActorType, \n");
            commandLine.Append("           RegDate, \n");
            commandLine.Append("           RevDate, \n");
            commandLine.Append("           Active, \n");
            commandLine.Append("           Notes, \n");
            commandLine.Append("           CreationType, \n");
            commandLine.Append("           Country, \n");
            commandLine.Append("           HaveNBActor, \n");
            commandLine.Append("           Email, \n");
            commandLine.Append("           OrgNo, \n");
            commandLine.Append("           CompanyName, \n");
            commandLine.Append("           Title, \n");
            commandLine.Append("           FirstName, \n");
            commandLine.Append("           LastName, \n");
            commandLine.Append("           Initials, \n");
            commandLine.Append("           DisplayedName, \n");
            commandLine.Append("           BirthDate, \n");
            commandLine.Append("           PersonalNo, \n");
            commandLine.Append("           DisplayedPersonalNo, \n");
            commandLine.Append("           Sex, \n");
            commandLine.Append("           Profession, \n");
            commandLine.Append("           Picture, \n");
            commandLine.Append("           AccountNumber, \n");
            commandLine.Append("           AccountType, \n");
            commandLine.Append("           RespEmployee_ID, \n");
            commandLine.Append("           CustomerNo, \n");
            commandLine.Append("           Protected, \n");
            commandLine.Append("           Speciality, \n");
            commandLine.Append("           SocialSecurityOfficeNo, \n");
            commandLine.Append("           Home, \n");
            commandLine.Append("           [Work], \n");
            commandLine.Append("           Fax, \n");
            commandLine.Append("           Mobile, \n");
            commandLine.Append("           Address1, \n");
            commandLine.Append("           Address2, \n");
            commandLine.Append("           City, \n");
            commandLine.Append("           PostalCode, \n");
            commandLine.Append("           MunicipalityCode, \n");
            commandLine.Append("           AddressDiffer, \n");
            commandLine.Append("           PreLastName, \n");
            commandLine.Append("           InvoicingRefNo, \n");
            commandLine.Append("           Locked, \n");
            commandLine.Append("           EmailExtranet, \n");
            commandLine.Append("           AlternativeID, \n");
            commandLine.Append("           [DentistFee], \n");
            commandLine.Append("           [HygienistFee], \n");
            commandLine.Append("           [CountyPriceList_GUID], \n");
            commandLine.Append("           [CountyTreatmentListDentist_GUID], \n");
            commandLine.Append("           [CountyTreatmentListHygienist_GUID], \n");
            commandLine.Append("           [DemandCertificateNr], \n");
            commandLine.Append("           [CheckCertificateNr], \n");
            commandLine.Append("           [RegExCertificateNr], \n");
            commandLine.Append("           [PreliminaryAssessmentLevel], \n");
            commandLine.Append("           [WarningLevel], \n");
            commandLine.Append("           [PeriodStart], \n");
            commandLine.Append("           [InvoiceExportID], \n");
            commandLine.Append("           [DemandSpecialCondition], \n");
            commandLine.Append("           [EHFReference], \n");
            commandLine.Append("           [BuyersReference], \n");
            commandLine.Append("           [AddressProtection], \n");
            commandLine.Append("           [CareModel] \n"); 
            commandLine.Append("    FROM   dbo.Customer \n");
            // LEFT JOIN keeps the customer row when no CountyActor row exists; any columns taken
            // from CountyActor then come back NULL.
            commandLine.Append("           LEFT JOIN CountyActor \n");
            commandLine.Append("             ON Customer.ActorID = CountyActor.ActorID \n");
            commandLine.Append("    WHERE  Customer.ActorID = @ActorID \n");
            commandLine.Append(" \n"); 
            // The EXEC runs whether or not the customer was found, so the group result set is
            // returned even when the first one is empty.
            commandLine.Append("    EXEC Selectactorgroupsbyactorid @ActorID ");
            
            // The whole script is turned into one string once the last line is appended, and only
            // that string is handed to the SP.
            mySP.CommandLine = commandLine.ToString();
        
            
        return mySP;
        }

        /// <summary>
        /// Builds a read of Customer rows by CustomerNo, selecting a subset of the SelectCustomer
        /// columns, with no CountyActor join and no group result set. Nothing limits the result to
        /// one row, so every customer with that number is returned.
        /// </summary>
        [OpusDB("SelectCustomerByCustomerNo",2471, OpusAppVer.Opus71, 2977)]
        public SP SelectCustomerByCustomerNo()
        {
         
                    SP mySP = new SP("SelectCustomerByCustomerNo", OpusAppVer.Opus71, 2977);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectCustomerByCustomerNo\n";
_commandLine += "@CustomerNo int\n";
_commandLine += "\n";
_commandLine += "AS\n";
_commandLine += "SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, \n";
_commandLine += "                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n";
_commandLine += "                      CustomerNo, Protected, Speciality, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, PreLastName, AddressProtection \n";
_commandLine += "FROM         dbo.Customer\n";
_commandLine += "WHERE     CustomerNo = @CustomerNo\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        /// <summary>
        /// Builds an unfiltered select of all SocialInsuranceOffice rows and columns;
        /// SelectSocialInsuranceOfficeDynamic runs it by name, so its shape is that procedure's
        /// first result set.
        /// </summary>
        [OpusDB("SelectSocialInsuranceOfficeList",2483, OpusAppVer.Opus60, 0)]
        public SP SelectSocialInsuranceOfficeList()
        {
         
                    SP mySP = new SP("SelectSocialInsuranceOfficeList", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceOfficeList \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tSocialInsuranceOffice \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT * \n";
_commandLine += "\n";
_commandLine += "FROM SocialInsuranceOffice \n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        /// <summary>
        /// Builds a select of the SocialInsuranceOffice rows for one ActorID, empty when none
        /// match; SelectSocialInsuranceOfficeDynamicByID calls it for its first result set.
        /// </summary>
        [OpusDB("SelectSocialInsuranceOfficeByID",2484, OpusAppVer.Opus60, 0)]
        public SP SelectSocialInsuranceOfficeByID()
        {
         
                    SP mySP = new SP("SelectSocialInsuranceOfficeByID", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceOfficeByID \n";
_commandLine += "@ActorID int \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tSocialInsuranceOffice \n";
_commandLine += "\n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT  * \n";
_commandLine += " FROM SocialInsuranceOffice  \n";
_commandLine += " WHERE\tActorID = @ActorID \n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        [OpusDB("SelectSocialInsuranceOfficeDynamic",2485, OpusAppVer.Opus62, 1500)]
        public SP SelectSocialInsuranceOfficeDynamic()
        {
         
                    SP mySP = new SP("SelectSocialInsuranceOfficeDynamic", OpusAppVer.Opus62, 1500);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceOfficeDynamic \n";
_commandLine += "@Address bit = 0, \n";
_commandLine += "@Phone bit = 0 \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tSocialInsuranceOffice \tAlways \n";
_commandLine += "Table \tAddress\t\tOptional \n";
_commandLine += "Table \tPhone\t\tOptional (Removed in 6.2)\n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
// Creating this procedure succeeds even when the procedures it EXECs are absent, because SQL
// Server resolves procedure names when the statement runs; they must exist by the time this one is
// called.
_commandLine += "Exec SelectSocialInsuranceOfficeList \n";
_commandLine += "if (@Address = 1) \n";
_commandLine += "\tExec SelectAddressByType 8 /* 8 = SocialInsuranceOffice*/ \n";
_commandLine += "RETURN \n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        [OpusDB("SelectSocialInsuranceOfficeDynamicByID",2486, OpusAppVer.Opus62, 1500)]
        public SP SelectSocialInsuranceOfficeDynamicByID()
        {
         
                    SP mySP = new SP("SelectSocialInsuranceOfficeDynamicByID", OpusAppVer.Opus62, 1500);
                    _commandLine ="";
_commandLine += "\n";
_commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceOfficeDynamicByID \n";
_commandLine += "@Address bit = 0, \n";
_commandLine += "@Phone bit = 0, \n";
_commandLine += "@ActorID int\n";
_commandLine += "\n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tSocialInsuranceOffice \tAlways \n";
_commandLine += "Table \tAddress\t\tOptional \n";
_commandLine += "Table \tPhone\t\tOptional (Removed in 6.2)\n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "Exec SelectSocialInsuranceOfficeByID @ActorID \n";
_commandLine += "if (@Address = 1) \n";
// The argument is passed by name, so it binds to SelectAddressByID's @MainActor_ID whatever that
// procedure's parameter order is.
_commandLine += "\tExec SelectAddressByID @MainActor_ID = @ActorID \n";
_commandLine += "RETURN\t\t\t\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        /// <summary>
        /// Builds an unfiltered select of all SocialService rows; SelectSocialServiceDynamic runs
        /// it by name for its first result set.
        /// </summary>
        [OpusDB("SelectSocialServiceList",2487, OpusAppVer.Opus60, 0)]
        public SP SelectSocialServiceList()
        {
         
                    SP mySP = new SP("SelectSocialServiceList", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectSocialServiceList \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tSocialService \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT * \n";
_commandLine += "\n";
_commandLine += "FROM SocialService \n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        /// <summary>
        /// Builds a select of the SocialService rows for one ActorID, returning an empty result set
        /// when none match.
        /// </summary>
        [OpusDB("SelectSocialServiceByID",2488, OpusAppVer.Opus60, 0)]
        public SP SelectSocialServiceByID()
        {
         
                    SP mySP = new SP("SelectSocialServiceByID", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectSocialServiceByID \n";
_commandLine += "@ActorID int \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tSocialService \n";
_commandLine += "\n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT  * \n";
_commandLine += " FROM SocialService  \n";
_commandLine += " WHERE\tActorID = @ActorID \n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        [OpusDB("SelectSocialServiceDynamic",2489, OpusAppVer.Opus62, 1500)]
        public SP SelectSocialServiceDynamic()
        {
         
                    SP mySP = new SP("SelectSocialServiceDynamic", OpusAppVer.Opus62, 1500);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectSocialServiceDynamic \n";
_commandLine += "@Address bit = 0, \n";
_commandLine += "@Phone bit = 0 \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tSocialService \tAlways \n";
_commandLine += "Table \tAddress\t\tOptional \n";
_commandLine += "Table \tPhone\t\tOptional (Removed in 6.2)\n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "Exec SelectSocialServiceList \n";
_commandLine += "if (@Address = 1) \n";
_commandLine += "\tExec SelectAddressByType 9 /* 9 = SocialService*/ \n";
_commandLine += "RETURN \n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }

        /// <summary>
        /// Builds an unfiltered select of every InsuranceCompany row and column, with row counts
        /// suppressed by NOCOUNT ON.
        /// </summary>
        [OpusDB("SelectInsuranceCompanyList",2495, OpusAppVer.Opus60, 0)]
        public SP SelectInsuranceCompanyList()
        {
         
                    SP mySP = new SP("SelectInsuranceCompanyList", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectInsuranceCompanyList \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tInsuranceCompany \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT * \n";
_commandLine += "\n";
_commandLine += "FROM InsuranceCompany \n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }


       
        /// <summary>
        /// Builds an unfiltered select of every SocialInsurance row and column, with row counts
        /// suppressed by NOCOUNT ON.
        /// </summary>
        [OpusDB("SelectSocialInsuranceList",2511, OpusAppVer.Opus60, 0)]
        public SP SelectSocialInsuranceList()
        {
         
                    SP mySP = new SP("SelectSocialInsuranceList", OpusAppVer.Opus60, 0);
                    _commandLine ="";
_commandLine += "CREATE PROCEDURE dbo.SelectSocialInsuranceList \n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tSocialInsurance \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "SELECT * \n";
_commandLine += "\n";
_commandLine += "FROM SocialInsurance \n";
_commandLine += "RETURN\n";
    mySP.CommandLine =     _commandLine;
                    return mySP;
        }




        
    }
}
