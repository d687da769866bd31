/*
 * Builds, as plain text, the T-SQL CREATE PROCEDURE scripts for dbo.InsertPatient and for several
 * successive forms of dbo.InsertPatientNo, each returned on a new object tagged with an OpusDB
 * attribute. InsertPatient writes a patient across MainActor, CustomerActor, PatientActor, Address
 * and Phone inside one transaction and hands back the new identity in @PatientID. Each
 * InsertPatientNo form adds a NoPatientActor row for an existing @PatientID; the later forms also
 * update flag columns on MainActor. All methods build their text in the shared _commandLine field
 * and copy it to CommandLine before returning. Each InsertPatientNo method starts at the version
 * and number pair where the previous one ends, forming a chain: Opus60/0, Opus60/1092,
 * Opus70/1782, Opus71/1835, Opus71/1998, Opus71/2475.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Provides the client access logic to all OPUSStored Procedures. SP's are Versionized to allow cross version database access. 
    /// </summary>
    partial class OpusSP
    {
        /// <summary>
        /// The procedure name and the two version and number pairs in this attribute repeat the
        /// constructor arguments below, so a change to one must be made in both places.
        /// </summary>
        [OpusDB("InsertPatient", 485, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus60, 1090)]
        public SP InsertPatient1090()
        {
            // The constructor takes the same name, start pair (Opus60, 0) and end pair (Opus60,
            // 1090) as the attribute above.
            SP SP = new SP("InsertPatient", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1090);
            // _commandLine is a field shared by every method in this class, so it is cleared
            // first; without this the script would begin with text left from the previous method
            // called.
            _commandLine = "";
            // The text is a CREATE PROCEDURE statement, so SQL Server rejects it if
            // dbo.InsertPatient already exists; this method only builds the text and never runs
            // it.
            _commandLine += "    CREATE PROCEDURE dbo.InsertPatient\n";
            _commandLine += "(\n";
            // Any value the caller passes in here is ignored, because the body overwrites
            // @PatientID with the identity from the MainActor insert before using it.
            _commandLine += "\t@PatientID int output,\n";
            _commandLine += "\t@RespEmployee_ID int,\n";
            _commandLine += "\t@RespBusiness_ID int,\n";
            _commandLine += "\t@Country varchar(50),\n";
            // @RegDate and @RevDate are the only parameters with defaults, so a call may leave
            // them out; SQL Server requires every other parameter of this procedure.
            _commandLine += "\t@RegDate smalldatetime = null,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\t\n";
            // The incoming @CustomerNo is overwritten by the SelectNewCustomerNo call in the body,
            // so the number stored in CustomerActor always comes from that call.
            _commandLine += "\t@CustomerNo int, \n";
            _commandLine += "\t@CompanyName varchar(50),\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Initials varchar(5),\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Quitted smalldatetime,\n";
            _commandLine += "\t@Moved smalldatetime,\n";
            _commandLine += "\t@Deceased smalldatetime,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@CreationType tinyint,\n";
            _commandLine += "\t@Profession varchar(50),\n";
            _commandLine += "\t@HaveNBActor bit,\n";
            _commandLine += "\t@Protected bit,\n";
            _commandLine += "\t@Email varchar(50),\n";
            _commandLine += "\t@Anestesia bit,\n";
            _commandLine += "\t@SMS bit,\n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@NBHealth bit,\n";
            _commandLine += "\t@BoxNo varchar(5),\n";
            _commandLine += "\t@OrthoRecord bit,\n";
            _commandLine += "\t@OrthoRetention bit,\n";
            _commandLine += "\t@EconomicResp_ID int,\n";
            _commandLine += "\t@ShowPhone_ID int,\n";
            _commandLine += "\t@AccountNumber VarChar(20)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // With NOCOUNT off, SQL Server reports a row-count message for each INSERT in addition
            // to the final result set.
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "--DECLARE @CustomerNo int\n";
            _commandLine += "--Declare @ActorID int \n";
            // XACT_ABORT ON makes any runtime error roll back the whole transaction, so a failed
            // PatientActor or Phone insert also removes the MainActor and CustomerActor rows
            // written before it.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "--if(@SetCustomerNo > 0)\n";
            _commandLine += "--BEGIN\n";
            // The call runs inside the transaction, so a later failure also rolls back what it
            // wrote in that transaction; its result replaces @CustomerNo before CustomerActor is
            // written.
            _commandLine += "\tEXEC SelectNewCustomerNo @CustomerNo output, 1\n";
            _commandLine += "\tSet @CustomerNo = @CustomerNo\n";
            _commandLine += "--END\n";
            _commandLine += "\n";
            // Only a null date is replaced with the server time; for example, a call that omits
            // @RegDate and passes a @RevDate stores getDate() as RegDate and keeps the caller's
            // RevDate.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "--Declare @PatientID int \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO MainActor\n";
            // The column list and the VALUES list below pair up by position, with ActorType always
            // set to the literal 1, so adding a column means inserting its value at the same
            // position.
            _commandLine += "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber)\n";
            _commandLine += "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber);\n";
            _commandLine += "\n";
            // @@Identity holds the last identity value created in the session, so this read must
            // come right after the MainActor insert, before any other insert can change it.
            _commandLine += "set @PatientID = @@Identity\n";
            _commandLine += "\n";
            // CustomerActor, PatientActor, Address and Phone rows all use this one @PatientID as
            // their key, which ties every row written by the procedure to the MainActor row.
            _commandLine += "INSERT INTO CustomerActor\n";
            _commandLine += "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected)\n";
            _commandLine += "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected);\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO PatientActor\n";
            // Several parameters feed differently named columns: @Quitted, @Moved and @Deceased go
            // to RegQuitted, RegMoved and RegDeceased, and @Anestesia goes to AnaesthesiaWanted.
            _commandLine += "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, EconomicResp_ID, ShowPhone_ID)\n";
            _commandLine += "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @EconomicResp_ID, @ShowPhone_ID);\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // An Address row is written when any one of Address1, PostalCode or City is non-null;
            // for example, only a postal code still creates a row with a null Address1, while only
            // Address2 creates no row.
            _commandLine += "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // Each phone parameter that is not null adds one Phone row with priority 1, using type
            // 2 for Home, 1 for Work, 3 for Fax and 4 for Mobile; an empty string is not null, so
            // it still produces a row.
            _commandLine += "if (@Home is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Home, 2, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Work is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Work, 1, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Fax is not null ) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Fax, 3, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Mobile is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Mobile, 4, 1)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "--Exec SelectPatientByID @PatientID\n";
            // The commit comes before the select, so the rows are already committed when the
            // caller's result set is produced.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "--set @PatientID = @PatientID\n";
            _commandLine += "\n";
            _commandLine += "--select @PatientID as ActorID\n";
            _commandLine += "\n";
            _commandLine += "--set @PatientID = @@Identity\n";
            _commandLine += "--SELECT @@Identity \n";
            // The procedure's result set comes from SelectPatientByID for the new @PatientID, and
            // it runs after the transaction has closed.
            _commandLine += "  Exec SelectPatientByID @PatientID\n";
            // The finished script is copied onto the returned object, so calling another method
            // afterward, which overwrites _commandLine, does not change this object.
            SP.CommandLine = _commandLine;
            return SP;
        }


        /// <summary>
        /// This form starts at Opus60/0 and ends at Opus60/1092 and is marked for the Norway build,
        /// unlike InsertPatient, which is marked General.
        /// </summary>
        [OpusDB("InsertPatientNo", 486, OpusAppVer.Opus60, 0, OpusBuild.Norway, OpusAppVer.Opus60, 1092)]
        public SP InsertPatientNo1092()
        {
            // The constructor's pairs match the attribute above; later forms continue from the
            // Opus60/1092 end point.
            SP SP = new SP("InsertPatientNo", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1092);
            _commandLine = "";
            // Here @PatientID is an input with no OUTPUT keyword, so the caller must supply the ID
            // of an actor that already exists.
            _commandLine += "CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "\t@PatientID int,   \n";
            _commandLine += "\t@NSBStatus tinyint,   \n";
            _commandLine += "\t@NSBRullenr varchar(6),   \n";
            _commandLine += "\t@MarriedTo varchar(30),   \n";
            _commandLine += "\t@MarriedDate DateTime,   \n";
            _commandLine += "\t@NTH bit,   \n";
            _commandLine += "\t@SpecialDecease bit,   \n";
            _commandLine += "\t@SocialSecurityOfficeName varchar(50),    \n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "\t@HandleInsurance bit,   \n";
            _commandLine += "\t@MunicipalityName varchar(50),   \n";
            _commandLine += "\t@HealthGroup varchar(2),    \n";
            _commandLine += "\t@NoThanksToTreatment bit,  \n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime\n";
            _commandLine += "\n";
            // SET NOCOUNT ON appears only inside a SQL comment, so it has no effect and the INSERT
            // still reports its row count.
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            // The insert lists 18 columns matched by position to the 18 values below;
            // @SpecialDecease is written to the SpecialDisease column, and only this form includes
            // SocialSecurityOfficeName.
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "\t\t[SocialSecurityOfficeName], [FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "\t\t[NoThanksToTreatment], [Fylke], OrthoRefund, School_ID, Class,ClassDate)   \n";
            _commandLine += "\tVALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "\t\t@SocialSecurityOfficeName ,     @FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "\t\t@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @School_ID, @Class,@ClassDate)   \n";
            // Unlike InsertPatient, this form opens no transaction, so the insert and the select
            // run as separate statements.
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
            // This is the only InsertPatientNo form that ends with RETURN; the others end at the
            // select.
            _commandLine += "RETURN\n";
            SP.CommandLine = _commandLine;
            return SP;
        }

        /// <summary>
        /// This form starts at Opus60/1092, where InsertPatientNo1092 ends, and ends at
        /// Opus70/1782.
        /// </summary>
        [OpusDB("InsertPatientNo", 486, OpusAppVer.Opus60, 1092, OpusBuild.Norway, OpusAppVer.Opus70, 1782)]
        public SP InsertPatientNo1782()
        {
            SP SP = new SP("InsertPatientNo", OpusAppVer.Opus60, 1092, "", OpusAppVer.Opus70, 1782);
            _commandLine = "";
            // The parameter list matches InsertPatientNo1092 without @SocialSecurityOfficeName, so
            // a caller that still passes that parameter gets an error from SQL Server.
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "\t@PatientID int,   \n";
            _commandLine += "\t@NSBStatus tinyint,   \n";
            _commandLine += "\t@NSBRullenr varchar(6),   \n";
            _commandLine += "\t@MarriedTo varchar(30),   \n";
            _commandLine += "\t@MarriedDate DateTime,   \n";
            _commandLine += "\t@NTH bit,   \n";
            _commandLine += "\t@SpecialDecease bit,   \n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "\t@HandleInsurance bit,   \n";
            _commandLine += "\t@MunicipalityName varchar(50),   \n";
            _commandLine += "\t@HealthGroup varchar(2),    \n";
            _commandLine += "\t@NoThanksToTreatment bit,  \n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            // SocialSecurityOfficeName is gone from the insert, leaving 17 columns paired by
            // position with 17 values.
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "\t\t[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "\t\t[NoThanksToTreatment], [Fylke], OrthoRefund, School_ID, Class,ClassDate)   \n";
            _commandLine += "\tVALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "\t\t  @FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "\t\t@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @School_ID, @Class,@ClassDate)   \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
            SP.CommandLine = _commandLine;
            return SP;
        }

        /// <summary>
        /// This form starts at Opus70/1782 and ends at Opus71/1835.
        /// </summary>
        [OpusDB("InsertPatientNo", 486, OpusAppVer.Opus70, 1782, OpusBuild.Norway, OpusAppVer.Opus71, 1835)]
        public SP InsertPatientNo1835()
        {
            SP SP = new SP("InsertPatientNo", OpusAppVer.Opus70, 1782, "", OpusAppVer.Opus71, 1835);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "\t@PatientID int,   \n";
            _commandLine += "\t@NSBStatus tinyint,   \n";
            _commandLine += "\t@NSBRullenr varchar(6),   \n";
            _commandLine += "\t@MarriedTo varchar(30),   \n";
            _commandLine += "\t@MarriedDate DateTime,   \n";
            _commandLine += "\t@NTH bit,   \n";
            _commandLine += "\t@SpecialDecease bit,   \n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "\t@HandleInsurance bit,   \n";
            _commandLine += "\t@MunicipalityName varchar(50),   \n";
            _commandLine += "\t@HealthGroup varchar(2),    \n";
            _commandLine += "\t@NoThanksToTreatment bit,  \n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime,\n";
            // @HasDNumber is not part of the NoPatientActor insert; it reaches only MainActor
            // through the UPDATE further down.
            _commandLine += "\t@HasDNumber bit\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "\t\t[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "\t\t[NoThanksToTreatment], [Fylke], OrthoRefund, School_ID, Class,ClassDate)   \n";
            _commandLine += "\tVALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "\t\t  @FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "\t\t@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @School_ID, @Class,@ClassDate)   \n";
            // The UPDATE below runs before the patient row set is selected, so the result the
            // caller gets already shows the HasDNumber value of this call.
            // The UPDATE matches on ActorId, so only the MainActor row created by InsertPatient is
            // touched.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
            SP.CommandLine = _commandLine;
            return SP;
        }

        /// <summary>
        /// This form starts at Opus71/1835 and ends at Opus71/1998.
        /// </summary>
        [OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 1835, OpusBuild.Norway, OpusAppVer.Opus71, 1998)]
        public SP InsertPatientNo1998()
        {
            SP SP = new SP("InsertPatientNo", OpusAppVer.Opus71, 1835, "", OpusAppVer.Opus71, 1998);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "\t@PatientID int,   \n";
            _commandLine += "\t@NSBStatus tinyint,   \n";
            _commandLine += "\t@NSBRullenr varchar(6),   \n";
            _commandLine += "\t@MarriedTo varchar(30),   \n";
            _commandLine += "\t@MarriedDate DateTime,   \n";
            _commandLine += "\t@NTH bit,   \n";
            _commandLine += "\t@SpecialDecease bit,   \n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "\t@HandleInsurance bit,   \n";
            _commandLine += "\t@MunicipalityName varchar(50),   \n";
            _commandLine += "\t@HealthGroup varchar(2),    \n";
            _commandLine += "\t@NoThanksToTreatment bit,  \n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime,\n";
            // The three flags and @FHNumber are not inserted into NoPatientActor; like
            // @HasDNumber, they go to MainActor only.
            _commandLine += "\t@HasDNumber bit,\n";
            _commandLine += "\t@HasHNumber bit,\n";
            _commandLine += "\t@HasFHNumber bit,\n";
            // A longer string passed to this varchar(11) parameter is cut to 11 characters before
            // it reaches FHNumber.
            _commandLine += "\t@FHNumber varchar(11)\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "\t\t[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            _commandLine += "\t\t[NoThanksToTreatment], [Fylke], OrthoRefund, School_ID, Class,ClassDate)   \n";
            _commandLine += "\tVALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "\t\t  @FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "\t\t@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @School_ID, @Class,@ClassDate)   \n";
            // The NoPatientActor insert is unchanged from the 1835 form; only this UPDATE grows,
            // writing all four MainActor columns for the same @PatientID in one statement.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
            SP.CommandLine = _commandLine;
            return SP;
        }

        /// <summary>
        /// This form starts at Opus71/1998 and ends at Opus71/2475.
        /// </summary>
        [OpusDB("InsertPatientNo", 486, OpusAppVer.Opus71, 1998, OpusBuild.Norway, OpusAppVer.Opus71, 2475)]
        public SP InsertPatientNo2475()
        {
            SP SP = new SP("InsertPatientNo", OpusAppVer.Opus71, 1998, "", OpusAppVer.Opus71, 2475);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertPatientNo   (   \n";
            _commandLine += "\t@PatientID int,   \n";
            _commandLine += "\t@NSBStatus tinyint,   \n";
            _commandLine += "\t@NSBRullenr varchar(6),   \n";
            _commandLine += "\t@MarriedTo varchar(30),   \n";
            _commandLine += "\t@MarriedDate DateTime,   \n";
            _commandLine += "\t@NTH bit,   \n";
            _commandLine += "\t@SpecialDecease bit,   \n";
            _commandLine += "\t@FreePrescriptionCardDate DateTime,  \n";
            _commandLine += "\t@HandleInsurance bit,   \n";
            _commandLine += "\t@MunicipalityName varchar(50),   \n";
            _commandLine += "\t@HealthGroup varchar(2),    \n";
            _commandLine += "\t@NoThanksToTreatment bit,  \n";
            _commandLine += "\t@Fylke varchar(50),\n";
            _commandLine += "\t@OrthoRefund tinyint, \n";
            // @CountryCode sits between @OrthoRefund and @School_ID, matching its position in the
            // column list and the VALUES list.
            _commandLine += "\t@CountryCode varchar(2),\n";
            _commandLine += "\t@School_ID int,\n";
            _commandLine += "\t@Class varchar(3),\n";
            _commandLine += "\t@ClassDate DateTime,\n";
            _commandLine += "\t@HasDNumber bit,\n";
            _commandLine += "\t@HasHNumber bit,\n";
            _commandLine += "\t@HasFHNumber bit,\n";
            _commandLine += "\t@FHNumber varchar(11)\n";
            _commandLine += "\n";
            _commandLine += ")  AS  /* SET NOCOUNT ON */    \n";
            _commandLine += "\tINSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease], \n";
            _commandLine += "\t\t[FreePrescriptionCardDate], [HandleInsurance],  [MunicipalityName],  [HealthGroup], \n";
            // CountryCode brings the insert back to 18 columns, and the VALUES list below must
            // keep the same order.
            _commandLine += "\t\t[NoThanksToTreatment], [Fylke], OrthoRefund, CountryCode, School_ID, Class,ClassDate)   \n";
            _commandLine += "\tVALUES(@PatientID,   @NSBStatus,   @NSBRullenr,   @MarriedTo,   @MarriedDate,   @NTH,   @SpecialDecease,  \n";
            _commandLine += "\t\t  @FreePrescriptionCardDate,   @HandleInsurance,  @MunicipalityName,   \n";
            _commandLine += "\t\t@HealthGroup,   @NoThanksToTreatment,  @Fylke, @OrthoRefund, @CountryCode, @School_ID, @Class,@ClassDate)   \n";
            // The UPDATE and the select are the same as in the 1998 form; this form changes only
            // the NoPatientActor insert.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber, HasHNumber = @HasHNumber, HasFHNumber = @HasFHNumber, FHNumber = @FHNumber WHERE ActorId = @PatientID \n";
            _commandLine += "Exec SelectPatientByID @PatientID  \n";
            // As in every method here, the text stays in _commandLine until the next method call
            // clears it.
            SP.CommandLine = _commandLine;
            return SP;
        }

    }
}
