/*
 * Builds the T-SQL text for successive definitions of the UpdatePatient stored procedure, one per
 * method. Each definition is wrapped in an SP object and tagged with an OpusDB attribute whose
 * build numbers match the SP constructor arguments. The three methods form a chain in which each
 * starting build equals the previous ending build: 2010 to 2531, 2531 to 2918, then 2918 to 3061.
 * Each method clears the shared _commandLine field, appends the script line by line, copies the
 * text into sp.CommandLine and returns sp. The definitions differ only in their parameter lists
 * and the columns they write; the concurrency check, transaction and address handling are the same
 * in all three.
 */
namespace OPUS.DataAccess
{
    /// <summary>
    /// This class contains changes to stored procedures
    /// 
    /// To define a new change to a DB object, you add a method that returns 
    /// a DB object (OpusSp, OpusFunc, OpusView)
    /// You create the DB object you want to add here
    /// Then use the OpusDB attribute to define changes
    /// </summary>
    internal partial class OpusSP
    {
        /// <summary>
        /// Tags UpdatePatient2531 with the procedure name and the build pair 2010 and 2531; the SP
        /// constructor below receives the same name, OpusAppVer values and builds, so keep the two
        /// in step when editing either.
        /// </summary>
        [OpusDB("UpdatePatient", 670, OpusAppVer.Opus71, 2010, OPUS.Main.OpusBuild.General,
                                 OpusAppVer.Opus71, 2531)]
        public SP UpdatePatient2531()
        {
            // The name and both OpusAppVer/build pairs repeat those in the attribute above.
            SP sp = new SP("UpdatePatient", OpusAppVer.Opus71, 2010, "", OpusAppVer.Opus71, 2531);

            // _commandLine is a class-level field used by every builder shown here, so it is
            // cleared first; otherwise the script would be appended to whatever text an earlier
            // builder left in it.
            _commandLine = "";
            // The script uses CREATE rather than ALTER, so SQL Server accepts it only when no
            // dbo.UpdatePatient exists at the time it runs.
            _commandLine += "CREATE PROCEDURE [dbo].[UpdatePatient]\n";
            _commandLine += "(\n";
            _commandLine += "\t@PatientID int,\n";
            // @ts_Patient is the timestamp value the caller holds for the patient; it is only
            // compared with MainActor.TS_MainActor below and is never written.
            _commandLine += "\t@ts_Patient timestamp,\n";
            _commandLine += "\t@RespEmployee_ID int,\n";
            _commandLine += "\t@RespBusiness_ID int,\n";
            // Parameters declared with a default (= null, = 1, = 0) may be omitted by the caller;
            // every other parameter must be supplied, even when the caller wants to pass NULL.
            _commandLine += "\t@Country varchar(50) = null,\n";
            _commandLine += "\t@CustomerNo int,\n";
            _commandLine += "\t@CompanyName varchar(50) = null,\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Initials varchar(6),\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Quitted smalldatetime,\n";
            _commandLine += "\t@Moved smalldatetime,\n";
            _commandLine += "\t@Deceased smalldatetime,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@CreationType tinyint,\n";
            _commandLine += "\t@Profession varchar(50) = null,\n";
            _commandLine += "\t@HaveNBActor bit,\n";
            _commandLine += "\t@UpdateRegDate bit = 1,\n";
            _commandLine += "\t@UpdateRevDate bit = 1 ,\n";
            _commandLine += "\t@Protected bit,\n";
            _commandLine += "\t@Email varchar(300),\n";
            _commandLine += "\t@Anestesia bit,\n";
            _commandLine += "\t@BirthDate datetime,\n";
            _commandLine += "\t@SMS bit,\n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\t\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@NBHealth bit,\n";
            _commandLine += "\t@BoxNo varchar(10),\n";
            _commandLine += "\t@OrthoRecord bit,\n";
            _commandLine += "\t@OrthoRetention bit,\n";
            _commandLine += "\t@OrthoRetDate smalldatetime,\n";
            _commandLine += "\t@OrthoActive bit,\n";
            _commandLine += "\t@OrthoActiveDate smalldatetime,\n";
            _commandLine += "\t@EconomicResp_ID int,\n";
            _commandLine += "\t@ShowPhone_ID int,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@SocialSecurityOfficeNo VarChar(16),\n";
            _commandLine += "\t@PassportNo VarChar(50),\n";
            _commandLine += "\t@EUCertificateNo VarChar(50),\n";
            _commandLine += "\t@InvoicingRefNo VarChar(50),\n";
            _commandLine += "\t@User_ID int, \n";
            _commandLine += "\t@Locked bit,\n";
            _commandLine += "\t@County_ID int = null, \n";
            _commandLine += "\t@Home_ID int = null, \n";
            // The last parameter carries no trailing comma, so appending a parameter after it
            // means adding a comma here, as UpdatePatient2918 does.
            _commandLine += "\t@Section_ID int = null \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // With NOCOUNT OFF, SQL Server sends a rows-affected count for each statement, so the
            // caller receives those counts for the UPDATE and INSERT statements before the final
            // result set.
            _commandLine += "\tSET NOCOUNT OFF;\n";
            _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
            // XACT_ABORT ON makes any run-time error inside the transaction roll back all of it,
            // so MainActor, CustomerActor, PatientActor and Address are changed together or not at
            // all.
            _commandLine += "\tSET XACT_ABORT ON\n";
            _commandLine += "\tBEGIN TRAN\n";
            // Optimistic concurrency check: the updates run only if the MainActor row still has
            // the timestamp the caller passed. When the timestamp differs, or no MainActor row has
            // this ID, nothing is changed. The transaction still commits and SelectPatientByID
            // still runs, so no error is raised.
            _commandLine += "\tif EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
            _commandLine += "\tbegin\n";
            _commandLine += "\n";
            _commandLine += "\t         UPDATE    MainActor\n";
            // RevDate is always stamped with the server clock through getdate() rather than taken
            // from a parameter.
            _commandLine += "\t\tSET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
            _commandLine += "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
            _commandLine += "\t\t       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
            _commandLine += "\t\tWHERE     ActorID = @PatientID;\n";
            _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @PatientID) \n";
            _commandLine += "\t\t\n";
            // These ALTER TABLE statements sit inside a T-SQL block comment, so they never execute
            // and the CHK_CustomerActor_Protected constraint stays in force while CustomerActor is
            // updated.
            _commandLine += "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
            _commandLine += "CHK_CustomerActor_Protected;*/\n";
            // The MainActor, CustomerActor and PatientActor updates all match on ActorID =
            // @PatientID and have no insert fallback. If a table holds no row for the patient, its
            // UPDATE affects zero rows and the procedure carries on.
            _commandLine += "\t\tUPDATE  CustomerActor\n";
            _commandLine += "\t\t\tSET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked\n";
            _commandLine += "\t\tWHERE ActorID = @PatientID; \t\n";
            _commandLine += "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
            _commandLine += "\n";
            _commandLine += "\t\tUPDATE  PatientActor\n";
            // Several parameter names differ from their column names: @Quitted, @Moved and
            // @Deceased go to RegQuitted, RegMoved and RegDeceased, and @Anestesia goes to
            // AnaesthesiaWanted.
            _commandLine += "\t\t\tSET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
            _commandLine += "\t\t\t\tOrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
            _commandLine += "\t\t\t\tShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo, County_ID = @County_ID, Home_ID = @Home_ID, Section_ID = @Section_ID\n";
            _commandLine += "\t\tWHERE ActorID = @PatientID; \t\n";
            _commandLine += "\n";
            // Address is handled as an upsert keyed on Actor_ID. When any row exists for the
            // patient, every Address row with that Actor_ID receives the same values, with no
            // filter on Priority.
            _commandLine += "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
            _commandLine += "\t             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
            _commandLine += "              end\n";
            // An insert happens only when at least one of Address1, Address2, PostalCode or City
            // is non-null. For example, a patient with no address row, all four of those NULL and
            // only @MunicipalityCode set gets no Address row, and the municipality code is not
            // stored.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // A new row always gets Priority 1 and a blank Name; every other column comes straight
            // from the parameters.
            _commandLine += "\t             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "\tend\n";
            // This end closes the timestamp-check block, so the commit and the final select below
            // run whether or not the check passed.
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tCommit tran\n";
            _commandLine += "\n";
            // SelectPatientByID runs after the commit, outside the transaction, and its output
            // becomes the last result set of UpdatePatient.
            _commandLine += "\tExec SelectPatientByID @PatientID\n";

            // Only the completed text is handed to sp; _commandLine keeps the same text after
            // return until the next builder clears it.
            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// Follows UpdatePatient2531 in the chain: its start build, 2531, equals that method's end
        /// build, and it ends at 2918.
        /// </summary>
        [OpusDB("UpdatePatient", 670, OpusAppVer.Opus71, 2531, OPUS.Main.OpusBuild.General,
                                 OpusAppVer.Opus71, 2918)]
        public SP UpdatePatient2918()
        {
            // Constructor arguments mirror the attribute above: start build 2531, end build 2918.
            SP sp = new SP("UpdatePatient", OpusAppVer.Opus71, 2531, "", OpusAppVer.Opus71, 2918);

            // Cleared again because the field still holds whatever text the last builder that ran
            // left behind.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[UpdatePatient]\n";
            _commandLine += "(\n";
            _commandLine += "\t@PatientID int,\n";
            _commandLine += "\t@ts_Patient timestamp,\n";
            _commandLine += "\t@RespEmployee_ID int,\n";
            _commandLine += "\t@RespBusiness_ID int,\n";
            _commandLine += "\t@Country varchar(50) = null,\n";
            _commandLine += "\t@CustomerNo int,\n";
            _commandLine += "\t@CompanyName varchar(50) = null,\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Initials varchar(6),\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Quitted smalldatetime,\n";
            _commandLine += "\t@Moved smalldatetime,\n";
            _commandLine += "\t@Deceased smalldatetime,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@CreationType tinyint,\n";
            _commandLine += "\t@Profession varchar(50) = null,\n";
            _commandLine += "\t@HaveNBActor bit,\n";
            _commandLine += "\t@UpdateRegDate bit = 1,\n";
            _commandLine += "\t@UpdateRevDate bit = 1 ,\n";
            _commandLine += "\t@Protected bit,\n";
            _commandLine += "\t@Email varchar(300),\n";
            _commandLine += "\t@Anestesia bit,\n";
            _commandLine += "\t@BirthDate datetime,\n";
            _commandLine += "\t@SMS bit,\n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\t\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@NBHealth bit,\n";
            _commandLine += "\t@BoxNo varchar(10),\n";
            _commandLine += "\t@OrthoRecord bit,\n";
            _commandLine += "\t@OrthoRetention bit,\n";
            _commandLine += "\t@OrthoRetDate smalldatetime,\n";
            _commandLine += "\t@OrthoActive bit,\n";
            _commandLine += "\t@OrthoActiveDate smalldatetime,\n";
            _commandLine += "\t@EconomicResp_ID int,\n";
            _commandLine += "\t@ShowPhone_ID int,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@SocialSecurityOfficeNo VarChar(16),\n";
            _commandLine += "\t@PassportNo VarChar(50),\n";
            _commandLine += "\t@EUCertificateNo VarChar(50),\n";
            _commandLine += "\t@InvoicingRefNo VarChar(50),\n";
            _commandLine += "\t@User_ID int, \n";
            _commandLine += "\t@Locked bit,\n";
            _commandLine += "\t@County_ID int = null, \n";
            _commandLine += "\t@Home_ID int = null, \n";
            // @Section_ID now ends with a comma so that @ConsentToMarketing can follow it as the
            // new last parameter.
            _commandLine += "\t@Section_ID int = null, \n";
            // Because the default is 0, a caller that omits @ConsentToMarketing writes 0 to
            // PatientActor.ConsentToMarketing, overwriting a stored 1 rather than leaving it
            // unchanged.
            _commandLine += "\t@ConsentToMarketing bit = 0 \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\tSET NOCOUNT OFF;\n";
            _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
            _commandLine += "\tSET XACT_ABORT ON\n";
            _commandLine += "\tBEGIN TRAN\n";
            // The same timestamp guard as in UpdatePatient2531 wraps every update, including the
            // new ConsentToMarketing assignment.
            _commandLine += "\tif EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
            _commandLine += "\tbegin\n";
            _commandLine += "\n";
            _commandLine += "\t         UPDATE    MainActor\n";
            _commandLine += "\t\tSET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
            _commandLine += "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
            _commandLine += "\t\t       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
            _commandLine += "\t\tWHERE     ActorID = @PatientID;\n";
            _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @PatientID) \n";
            _commandLine += "\t\t\n";
            _commandLine += "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
            _commandLine += "CHK_CustomerActor_Protected;*/\n";
            _commandLine += "\t\tUPDATE  CustomerActor\n";
            _commandLine += "\t\t\tSET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked\n";
            _commandLine += "\t\tWHERE ActorID = @PatientID; \t\n";
            _commandLine += "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
            _commandLine += "\n";
            _commandLine += "\t\tUPDATE  PatientActor\n";
            _commandLine += "\t\t\tSET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
            _commandLine += "\t\t\t\tOrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
            _commandLine += "\t\t\t\tShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo, County_ID = @County_ID, Home_ID = @Home_ID, Section_ID = @Section_ID, \n";
            // The comma after Section_ID and this ConsentToMarketing assignment are the only
            // changes to the PatientActor update compared with UpdatePatient2531.
            _commandLine += "\t\t\t\tConsentToMarketing = @ConsentToMarketing \n";
            _commandLine += "\t\tWHERE ActorID = @PatientID; \t\n";
            _commandLine += "\n";
            _commandLine += "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
            _commandLine += "\t             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
            _commandLine += "              end\n";
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\t             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tCommit tran\n";
            _commandLine += "\n";
            // As in UpdatePatient2531, this runs after the commit whether or not the timestamp
            // matched.
            _commandLine += "\tExec SelectPatientByID @PatientID\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("UpdatePatient", 670, OpusAppVer.Opus71, 2918, OPUS.Main.OpusBuild.General,
                                 OpusAppVer.Opus71, 3061)]
        public SP UpdatePatient3061()
        {
            // Start build 2918 and end build 3061, matching the attribute above.
            SP sp = new SP("UpdatePatient", OpusAppVer.Opus71, 2918, "", OpusAppVer.Opus71, 3061);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[UpdatePatient]\n";
            _commandLine += "(\n";
            _commandLine += "\t@PatientID int,\n";
            _commandLine += "\t@ts_Patient timestamp,\n";
            _commandLine += "\t@RespEmployee_ID int,\n";
            _commandLine += "\t@RespBusiness_ID int,\n";
            _commandLine += "\t@Country varchar(50) = null,\n";
            _commandLine += "\t@CustomerNo int,\n";
            _commandLine += "\t@CompanyName varchar(50) = null,\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Initials varchar(6),\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Quitted smalldatetime,\n";
            _commandLine += "\t@Moved smalldatetime,\n";
            _commandLine += "\t@Deceased smalldatetime,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@CreationType tinyint,\n";
            _commandLine += "\t@Profession varchar(50) = null,\n";
            _commandLine += "\t@HaveNBActor bit,\n";
            _commandLine += "\t@UpdateRegDate bit = 1,\n";
            _commandLine += "\t@UpdateRevDate bit = 1 ,\n";
            _commandLine += "\t@Protected bit,\n";
            _commandLine += "\t@Email varchar(300),\n";
            _commandLine += "\t@Anestesia bit,\n";
            _commandLine += "\t@BirthDate datetime,\n";
            _commandLine += "\t@SMS bit,\n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\t\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@NBHealth bit,\n";
            _commandLine += "\t@BoxNo varchar(10),\n";
            _commandLine += "\t@OrthoRecord bit,\n";
            _commandLine += "\t@OrthoRetention bit,\n";
            _commandLine += "\t@OrthoRetDate smalldatetime,\n";
            _commandLine += "\t@OrthoActive bit,\n";
            _commandLine += "\t@OrthoActiveDate smalldatetime,\n";
            _commandLine += "\t@EconomicResp_ID int,\n";
            _commandLine += "\t@ShowPhone_ID int,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@SocialSecurityOfficeNo VarChar(16),\n";
            _commandLine += "\t@PassportNo VarChar(50),\n";
            _commandLine += "\t@EUCertificateNo VarChar(50),\n";
            _commandLine += "\t@InvoicingRefNo VarChar(50),\n";
            _commandLine += "\t@User_ID int, \n";
            _commandLine += "\t@Locked bit,\n";
            _commandLine += "\t@County_ID int = null, \n";
            _commandLine += "\t@Home_ID int = null, \n";
            _commandLine += "\t@Section_ID int = null, \n";
            // The default of 0 still applies, so omitting @ConsentToMarketing resets the stored
            // value, as in UpdatePatient2918.
            _commandLine += "\t@ConsentToMarketing bit = 0, \n";
            // Defaults to NULL, so a caller that omits @EHFReference sets
            // CustomerActor.EHFReference to NULL for the patient rather than keeping its current
            // value.
            _commandLine += "\t@EHFReference VarChar(50) = NULL \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\tSET NOCOUNT OFF;\n";
            _commandLine += "\tDECLARE @DisplayedPersonalNumber as varchar(40)\n";
            _commandLine += "\tSET XACT_ABORT ON\n";
            _commandLine += "\tBEGIN TRAN\n";
            // The updates are still gated on the caller's timestamp matching TS_MainActor, and the
            // EHFReference write sits inside that gate too.
            _commandLine += "\tif EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
            _commandLine += "\tbegin\n";
            _commandLine += "\n";
            _commandLine += "\t         UPDATE    MainActor\n";
            _commandLine += "\t\tSET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
            _commandLine += "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
            _commandLine += "\t\t       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
            _commandLine += "\t\tWHERE     ActorID = @PatientID;\n";
            _commandLine += "\t\tSET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @PatientID) \n";
            _commandLine += "\t\t\n";
            _commandLine += "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
            _commandLine += "CHK_CustomerActor_Protected;*/\n";
            _commandLine += "\t\tUPDATE  CustomerActor\n";
            // EHFReference is written to CustomerActor, not PatientActor. This is the only
            // statement whose columns differ from UpdatePatient2918.
            _commandLine += "\t\t\tSET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked, EHFReference = @EHFReference \n";
            _commandLine += "\t\tWHERE ActorID = @PatientID; \t\n";
            _commandLine += "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
            _commandLine += "\n";
            _commandLine += "\t\tUPDATE  PatientActor\n";
            _commandLine += "\t\t\tSET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
            _commandLine += "\t\t\t\tOrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
            _commandLine += "\t\t\t\tShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo, County_ID = @County_ID, Home_ID = @Home_ID, Section_ID = @Section_ID, \n";
            _commandLine += "\t\t\t\tConsentToMarketing = @ConsentToMarketing \n";
            _commandLine += "\t\tWHERE ActorID = @PatientID; \t\n";
            _commandLine += "\n";
            _commandLine += "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
            _commandLine += "\t             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
            _commandLine += "              end\n";
            // Address handling is unchanged: every existing row for the patient is updated, or a
            // row is inserted only when an address line, postal code or city is given.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\t             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tCommit tran\n";
            _commandLine += "\n";
            _commandLine += "\tExec SelectPatientByID @PatientID\n";

            // Each call builds a new SP object and caches nothing, so two calls yield two separate
            // instances holding equal text.
            sp.CommandLine = _commandLine;
            return sp;
        }

    }
}
