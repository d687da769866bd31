/*
 * Builds the T-SQL text for successive versions of the stored procedure UpdatePatientSe and
 * returns each one wrapped in an SP object that carries the procedure name and a version and build
 * range. Every version saves the Swedish-side patient data: it updates the SePatientActor row for
 * @ActorID if one exists, otherwise calls InsertPatientSe, and finally calls SelectPatientByID so
 * the caller gets the patient back as a result set. The earlier methods write their text into the
 * shared _commandLine field, which each of them clears first; the last method uses its own
 * StringBuilder instead. Each method's OpusDB attribute repeats the range passed to the SP
 * constructor, and the starting version and build of each method equal the ending pair of the one
 * before it, so the methods form one chain of upgrade steps.
 */
using System;
using Rallavik.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        /// <summary>
        /// First step of the chain, running from Opus60 build 0 to Opus62 build 1527. Its end pair
        /// is the start pair of UpdatePatientSe1638, and the same link holds for each later method
        /// down to UpdatePatientSe1870.
        /// </summary>
        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1527)]
        public SP UpdatePatientSe1527()
        {
            // The name and both version and build pairs passed here must match the OpusDB
            // attribute above. If they drift apart, the metadata on the method and the object it
            // returns describe different ranges.
            SP lSP = new SP("UpdatePatientSe", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1527);
            // _commandLine is shared by the methods that use it, so it is cleared before
            // appending. Without this, text left from an earlier call would end up in front of
            // this procedure.
            _commandLine = "";
            // The text is a CREATE, not an ALTER, so running it fails if a procedure of this name
            // already exists. Whatever applies it has to remove the previous version first.
            _commandLine += "CREATE PROCEDURE dbo.UpdatePatientSe\n";
            _commandLine += "(\n";
            // @ActorID is the one key used throughout: in the existence test, in the WHERE of the
            // update, as the first argument to InsertPatientSe and as the only argument to
            // SelectPatientByID.
            _commandLine += "	@ActorID int,   \n";
            _commandLine += "	@SpecialDisease bit,\n";
            _commandLine += "	@SubscriptionID int,\n";
            _commandLine += "	@FreePrescriptionCardNo varchar(16),\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "	@PatientClass tinyint,\n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@HealthGroup varchar(2),  \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@FreePrescriptionCardDateEnd DateTime,\n";
            _commandLine += "	@GreenCard varchar(200)\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // Upsert pattern: the EXISTS test picks one of two paths, so for a given @ActorID
            // either the UPDATE runs or InsertPatientSe runs, never both.
            _commandLine += "	if exists (select ActorID from SePatientActor where  ActorID = @ActorID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE SePatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "		SpecialDisease = @SpecialDisease,\n";
            _commandLine += "		SubscriptionID = @SubscriptionID,\n";
            _commandLine += "		FreePrescriptionCardNo = @FreePrescriptionCardNo,\n";
            _commandLine += "		FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += "		PatientClass = @PatientClass,\n";
            _commandLine += "		CountryCode = @CountryCode,\n";
            _commandLine += "		HealthGroup = @HealthGroup,\n";
            _commandLine += "		School_ID = @School_ID,\n";
            _commandLine += "		Class = @Class,\n";
            _commandLine += "		FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd,\n";
            _commandLine += "		GreenCard = @GreenCard\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @ActorID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            _commandLine += "	else begin\n";
            // Exec passes its arguments by position, not by name, so their order here must follow
            // InsertPatientSe's parameter list exactly. Reordering or dropping one would put
            // values into the wrong columns or fail the call.
            _commandLine += "		Exec InsertPatientSe @ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo,\n";
            _commandLine += "			@FreePrescriptionCardDate, @PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            // Runs after both the update path and the insert path, so the procedure always ends by
            // returning the stored patient record.
            _commandLine += "	Exec SelectPatientByID @ActorID\n";
            _commandLine += "	RETURN\n";
            // The finished text is handed to the SP object. Nothing is executed against the
            // database here.
            lSP.CommandLine = _commandLine;
            return lSP;
        }

        /// <summary>
        /// Added certificate number
        /// </summary>
        /// <returns></returns>
        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus62, 1527, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1638)]
        public SP UpdatePatientSe1638()
        {
            // Covers Opus62 build 1527 to build 1638. The procedure gains three parameters,
            // CertificateNr, PreliminaryAssessmentNr and SpecialCondition, which the update also
            // writes.
            SP lSP = new SP("UpdatePatientSe", OpusAppVer.Opus62, 1527, "", OpusAppVer.Opus62, 1638);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePatientSe\n";
            _commandLine += "(\n";
            _commandLine += "	@ActorID int,   \n";
            _commandLine += "	@SpecialDisease bit,\n";
            _commandLine += "	@SubscriptionID int,\n";
            _commandLine += "	@FreePrescriptionCardNo varchar(16),\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "	@PatientClass tinyint,\n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@HealthGroup varchar(2),  \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@FreePrescriptionCardDateEnd DateTime,\n";
            _commandLine += "	@GreenCard varchar(200),\n";
            // The new parameters are appended after @GreenCard, so callers that bind by position
            // keep their first twelve arguments in the same places.
            _commandLine += "	@CertificateNr varchar(200),\n";
            _commandLine += "	@PreliminaryAssessmentNr varchar(200),\n";
            _commandLine += "	@SpecialCondition varchar(50)\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	if exists (select ActorID from SePatientActor where  ActorID = @ActorID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE SePatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "		SpecialDisease = @SpecialDisease,\n";
            _commandLine += "		SubscriptionID = @SubscriptionID,\n";
            _commandLine += "		FreePrescriptionCardNo = @FreePrescriptionCardNo,\n";
            _commandLine += "		FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += "		PatientClass = @PatientClass,\n";
            _commandLine += "		CountryCode = @CountryCode,\n";
            _commandLine += "		HealthGroup = @HealthGroup,\n";
            _commandLine += "		School_ID = @School_ID,\n";
            _commandLine += "		Class = @Class,\n";
            _commandLine += "		FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd,\n";
            _commandLine += "		GreenCard = @GreenCard,\n";
            _commandLine += "		CertificateNr = @CertificateNr,\n";
            _commandLine += "		PreliminaryAssessmentNr = @PreliminaryAssessmentNr,\n";
            // SpecialCondition is now the last column set, so the comma moves to the end of the
            // GreenCard line above. A trailing comma on this line would make the CREATE text
            // invalid.
            _commandLine += "		SpecialCondition = @SpecialCondition\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @ActorID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            _commandLine += "	else begin\n";
            _commandLine += "		Exec InsertPatientSe @ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo,\n";
            _commandLine += "			@FreePrescriptionCardDate, @PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard, @CertificateNr , @PreliminaryAssessmentNr, SpecialCondition\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            _commandLine += "	Exec SelectPatientByID @ActorID\n";
            _commandLine += "	RETURN\n";
            lSP.CommandLine = _commandLine;
            return lSP;
        }

        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus62, 1638, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1668)]
        public SP UpdatePatientSe1668()
        {
            // Covers Opus62 build 1638 to build 1668. It adds @LastSubscriptionRisk, which is
            // written on the update path and passed as the sixteenth argument on the insert path.
            SP lSP = new SP("UpdatePatientSe", OpusAppVer.Opus62, 1638, "", OpusAppVer.Opus62, 1668);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePatientSe\n";
            _commandLine += "(\n";
            _commandLine += "	@ActorID int,   \n";
            _commandLine += "	@SpecialDisease bit,\n";
            _commandLine += "	@SubscriptionID int,\n";
            _commandLine += "	@FreePrescriptionCardNo varchar(16),\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "	@PatientClass tinyint,\n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@HealthGroup varchar(2),  \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@FreePrescriptionCardDateEnd DateTime,\n";
            _commandLine += "	@GreenCard varchar(200),\n";
            _commandLine += "	@CertificateNr varchar(200),\n";
            _commandLine += "	@PreliminaryAssessmentNr varchar(200),\n";
            _commandLine += "	@SpecialCondition varchar(50), \n";
            // As a SQL smallint, this value is limited to the range −32768 to 32767. A larger
            // value from the caller fails when the parameter is bound.
            _commandLine += "	@LastSubscriptionRisk smallint\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	if exists (select ActorID from SePatientActor where  ActorID = @ActorID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE SePatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "		SpecialDisease = @SpecialDisease,\n";
            _commandLine += "		SubscriptionID = @SubscriptionID,\n";
            _commandLine += "		FreePrescriptionCardNo = @FreePrescriptionCardNo,\n";
            _commandLine += "		FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += "		PatientClass = @PatientClass,\n";
            _commandLine += "		CountryCode = @CountryCode,\n";
            _commandLine += "		HealthGroup = @HealthGroup,\n";
            _commandLine += "		School_ID = @School_ID,\n";
            _commandLine += "		Class = @Class,\n";
            _commandLine += "		FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd,\n";
            _commandLine += "		GreenCard = @GreenCard,\n";
            _commandLine += "		CertificateNr = @CertificateNr,\n";
            _commandLine += "		PreliminaryAssessmentNr = @PreliminaryAssessmentNr,\n";
            _commandLine += "		SpecialCondition = @SpecialCondition, \n";
            _commandLine += "	    LastSubscriptionRisk  = @LastSubscriptionRisk\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @ActorID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            _commandLine += "	else begin\n";
            _commandLine += "		Exec InsertPatientSe @ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo,\n";
            _commandLine += "			@FreePrescriptionCardDate, @PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard, @CertificateNr , @PreliminaryAssessmentNr, @SpecialCondition, @LastSubscriptionRisk\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            _commandLine += "	Exec SelectPatientByID @ActorID\n";
            _commandLine += "	RETURN\n";
            lSP.CommandLine = _commandLine;
            return lSP;
        }

        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus62, 1668, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1869)]
        public SP UpdatePatientSe1869()
        {
            // Covers Opus62 build 1668 to Opus70 build 1869. The only new input is
            // @HasSamordNumber, passed to InsertPatientSe as the seventeenth argument on the
            // insert path.
            SP lSP = new SP("UpdatePatientSe", OpusAppVer.Opus62, 1668, "", OpusAppVer.Opus70, 1869);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePatientSe\n";
            _commandLine += "(\n";
            _commandLine += "	@ActorID int,   \n";
            _commandLine += "	@SpecialDisease bit,\n";
            _commandLine += "	@SubscriptionID int,\n";
            _commandLine += "	@FreePrescriptionCardNo varchar(16),\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "	@PatientClass tinyint,\n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@HealthGroup varchar(2),  \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@FreePrescriptionCardDateEnd DateTime,\n";
            _commandLine += "	@GreenCard varchar(200),\n";
            _commandLine += "	@CertificateNr varchar(200),\n";
            _commandLine += "	@PreliminaryAssessmentNr varchar(200),\n";
            _commandLine += "	@SpecialCondition varchar(50), \n";
            _commandLine += "	@LastSubscriptionRisk smallint, \n";
            // This flag is not stored in SePatientActor. It is written to MainActor before the
            // patient record is selected.
            _commandLine += "	@HasSamordNumber bit \n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	if exists (select ActorID from SePatientActor where  ActorID = @ActorID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE SePatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "		SpecialDisease = @SpecialDisease,\n";
            _commandLine += "		SubscriptionID = @SubscriptionID,\n";
            _commandLine += "		FreePrescriptionCardNo = @FreePrescriptionCardNo,\n";
            _commandLine += "		FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += "		PatientClass = @PatientClass,\n";
            _commandLine += "		CountryCode = @CountryCode,\n";
            _commandLine += "		HealthGroup = @HealthGroup,\n";
            _commandLine += "		School_ID = @School_ID,\n";
            _commandLine += "		Class = @Class,\n";
            _commandLine += "		FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd,\n";
            _commandLine += "		GreenCard = @GreenCard,\n";
            _commandLine += "		CertificateNr = @CertificateNr,\n";
            _commandLine += "		PreliminaryAssessmentNr = @PreliminaryAssessmentNr,\n";
            _commandLine += "		SpecialCondition = @SpecialCondition, \n";
            // The SePatientActor update still ends at LastSubscriptionRisk. On this path
            // @HasSamordNumber reaches the database only through the MainActor update further
            // down.
            _commandLine += "	    LastSubscriptionRisk  = @LastSubscriptionRisk\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @ActorID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            _commandLine += "	else begin\n";
            _commandLine += "		Exec InsertPatientSe @ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo,\n";
            _commandLine += "			@FreePrescriptionCardDate, @PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard, @CertificateNr , @PreliminaryAssessmentNr, @SpecialCondition, @LastSubscriptionRisk, @HasSamordNumber\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            // This update runs before SelectPatientByID, so the result set returned to the caller
            // already holds the new HasSamordNumber. The update runs on both the update path
            // and the insert path.
            _commandLine += " UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID\n";
            _commandLine += "	Exec SelectPatientByID @ActorID\n";
            _commandLine += "	RETURN\n";
            lSP.CommandLine = _commandLine;
            return lSP;
        }

        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus70, 1869, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1825)]
        public SP UpdatePatientSe1825()
        {
            // Covers Opus70 build 1869 to Opus71 build 1825. Apart from whitespace in the
            // parameter list, the procedure text is the same as in UpdatePatientSe1869, so only
            // the version range differs.
            SP lSP = new SP("UpdatePatientSe", OpusAppVer.Opus70, 1869, "", OpusAppVer.Opus71, 1825);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePatientSe\n";
            _commandLine += "(\n";
            _commandLine += "	@ActorID int,   \n";
            _commandLine += "	@SpecialDisease bit,\n";
            _commandLine += "	@SubscriptionID int,\n";
            _commandLine += "	@FreePrescriptionCardNo varchar(16),\n";
            _commandLine += "	@FreePrescriptionCardDate DateTime,\n";
            _commandLine += "	@PatientClass tinyint,\n";
            _commandLine += "	@CountryCode varchar(2),\n";
            _commandLine += "	@HealthGroup varchar(2),  \n";
            _commandLine += "	@School_ID int,\n";
            _commandLine += "	@Class varchar(3),\n";
            _commandLine += "	@FreePrescriptionCardDateEnd DateTime,\n";
            _commandLine += "	@GreenCard varchar(200),\n";
            _commandLine += "	@CertificateNr varchar(200),\n";
            _commandLine += "	@PreliminaryAssessmentNr varchar(200),\n";
            _commandLine += "	@SpecialCondition varchar(50), \n";
            _commandLine += "	@LastSubscriptionRisk smallint,\n";
            _commandLine += "	@HasSamordNumber bit\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	if exists (select ActorID from SePatientActor where  ActorID = @ActorID) begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE SePatientActor\n";
            _commandLine += "	SET\n";
            _commandLine += "		SpecialDisease = @SpecialDisease,\n";
            _commandLine += "		SubscriptionID = @SubscriptionID,\n";
            _commandLine += "		FreePrescriptionCardNo = @FreePrescriptionCardNo,\n";
            _commandLine += "		FreePrescriptionCardDate = @FreePrescriptionCardDate,\n";
            _commandLine += "		PatientClass = @PatientClass,\n";
            _commandLine += "		CountryCode = @CountryCode,\n";
            _commandLine += "		HealthGroup = @HealthGroup,\n";
            _commandLine += "		School_ID = @School_ID,\n";
            _commandLine += "		Class = @Class,\n";
            _commandLine += "		FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd,\n";
            _commandLine += "		GreenCard = @GreenCard,\n";
            _commandLine += "		CertificateNr = @CertificateNr,\n";
            _commandLine += "		PreliminaryAssessmentNr = @PreliminaryAssessmentNr,\n";
            _commandLine += "		SpecialCondition = @SpecialCondition, \n";
            _commandLine += "	    LastSubscriptionRisk  = @LastSubscriptionRisk\n";
            _commandLine += "\n";
            _commandLine += "	WHERE ActorID = @ActorID\n";
            _commandLine += "	end\n";
            _commandLine += "	\n";
            _commandLine += "	else begin\n";
            _commandLine += "		Exec InsertPatientSe @ActorID, @SpecialDisease, @SubscriptionID, @FreePrescriptionCardNo,\n";
            _commandLine += "			@FreePrescriptionCardDate, @PatientClass, @CountryCode, @HealthGroup, @School_ID, @Class, @FreePrescriptionCardDateEnd, @GreenCard, @CertificateNr , @PreliminaryAssessmentNr, @SpecialCondition, @LastSubscriptionRisk, @HasSamordNumber\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            // Placed after the IF/ELSE block, so MainActor is updated on both paths. If no
            // MainActor row has this ActorId, the statement affects nothing and raises no error.
            _commandLine += " UPDATE MainActor SET HasSamordNumber = @HasSamordNumber WHERE ActorId = @ActorID\n";
            _commandLine += "	Exec SelectPatientByID @ActorID\n";
            _commandLine += "	RETURN\n";
            lSP.CommandLine = _commandLine;
            return lSP;
        }

        [OpusDB("UpdatePatientSe", 489, OpusAppVer.Opus71, 1825, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1870)]
        public SP UpdatePatientSe1870()
        {
            // Last step of the chain, covering Opus71 build 1825 to build 1870.
            SP lSP = new SP("UpdatePatientSe", OpusAppVer.Opus71, 1825, "", OpusAppVer.Opus71, 1870);

            // Builds the text in a local StringBuilder, so this method neither reads nor changes
            // the shared _commandLine field.
            System.Text.StringBuilder oSQL = new System.Text.StringBuilder();
            oSQL.Append("CREATE PROCEDURE [dbo].[Updatepatientse] (@ActorID                     INT, \n");
            oSQL.Append("                                          @SpecialDisease              BIT, \n");
            oSQL.Append("                                          @SubscriptionID              INT, \n");
            oSQL.Append("                                          @FreePrescriptionCardNo      VARCHAR(16), \n");
            oSQL.Append("                                          @FreePrescriptionCardDate    DATETIME, \n");
            oSQL.Append("                                          @PatientClass                TINYINT, \n");
            oSQL.Append("                                          @CountryCode                 VARCHAR(2), \n");
            oSQL.Append("                                          @HealthGroup                 VARCHAR(2), \n");
            oSQL.Append("                                          @School_ID                   INT, \n");
            oSQL.Append("                                          @Class                       VARCHAR(3), \n");
            oSQL.Append("                                          @FreePrescriptionCardDateEnd DATETIME, \n");
            oSQL.Append("                                          @GreenCard                   VARCHAR(200), \n");
            oSQL.Append("                                          @CertificateNr               VARCHAR(200), \n");
            oSQL.Append("                                          @PreliminaryAssessmentNr     VARCHAR(200), \n");
            oSQL.Append("                                          @SpecialCondition            VARCHAR(50), \n");
            oSQL.Append("                                          @LastSubscriptionRisk        SMALLINT, \n");
            // @HasSamordNumber and the MainActor update are gone. In their place come @PostalCode
            // and @BirthDate, which are not written to SePatientActor. They are forwarded to
            // InsertPatientSe on the insert path and drive the pediatric-responsibility rule
            // below.
            oSQL.Append("                                          @PostalCode                  VARCHAR(10), \n");
            oSQL.Append("                                          @BirthDate                   SMALLDATETIME) \n");
            oSQL.Append("AS \n");
            oSQL.Append("  IF EXISTS (SELECT ActorID \n");
            oSQL.Append("             FROM   SePatientActor \n");
            oSQL.Append("             WHERE  ActorID = @ActorID) \n");
            oSQL.Append("    BEGIN \n");
            oSQL.Append("        UPDATE SePatientActor \n");
            oSQL.Append("        SET    SpecialDisease = @SpecialDisease, \n");
            oSQL.Append("               SubscriptionID = @SubscriptionID, \n");
            oSQL.Append("               FreePrescriptionCardNo = @FreePrescriptionCardNo, \n");
            oSQL.Append("               FreePrescriptionCardDate = @FreePrescriptionCardDate, \n");
            oSQL.Append("               PatientClass = @PatientClass, \n");
            oSQL.Append("               CountryCode = @CountryCode, \n");
            oSQL.Append("               HealthGroup = @HealthGroup, \n");
            oSQL.Append("               School_ID = @School_ID, \n");
            oSQL.Append("               Class = @Class, \n");
            oSQL.Append("               FreePrescriptionCardDateEnd = @FreePrescriptionCardDateEnd, \n");
            oSQL.Append("               GreenCard = @GreenCard, \n");
            oSQL.Append("               CertificateNr = @CertificateNr, \n");
            oSQL.Append("               PreliminaryAssessmentNr = @PreliminaryAssessmentNr, \n");
            oSQL.Append("               SpecialCondition = @SpecialCondition, \n");
            oSQL.Append("               LastSubscriptionRisk = @LastSubscriptionRisk \n");
            oSQL.Append("        WHERE  ActorID = @ActorID \n");
            oSQL.Append("    END \n");
            oSQL.Append("  ELSE \n");
            oSQL.Append("    BEGIN \n");
            // Takes eighteen positional arguments ending with @PostalCode and @BirthDate.
            // InsertPatientSe therefore has to accept them in that order for this version to run.
            oSQL.Append("        EXEC Insertpatientse \n");
            oSQL.Append("          @ActorID, \n");
            oSQL.Append("          @SpecialDisease, \n");
            oSQL.Append("          @SubscriptionID, \n");
            oSQL.Append("          @FreePrescriptionCardNo, \n");
            oSQL.Append("          @FreePrescriptionCardDate, \n");
            oSQL.Append("          @PatientClass, \n");
            oSQL.Append("          @CountryCode, \n");
            oSQL.Append("          @HealthGroup, \n");
            oSQL.Append("          @School_ID, \n");
            oSQL.Append("          @Class, \n");
            oSQL.Append("          @FreePrescriptionCardDateEnd, \n");
            oSQL.Append("          @GreenCard, \n");
            oSQL.Append("          @CertificateNr, \n");
            oSQL.Append("          @PreliminaryAssessmentNr, \n");
            oSQL.Append("          @SpecialCondition, \n");
            oSQL.Append("          @LastSubscriptionRisk, \n");
            oSQL.Append("          @PostalCode, \n");
            oSQL.Append("          @BirthDate \n");
            oSQL.Append("    END \n");
            oSQL.Append(" \n");
            // Runs after the upsert, whichever path was taken. If @PostalCode matches an Area in
            // AnnouncementArea and the birth year passes the age test, a row is added with
            // IsInCatchmentArea 1. If @PostalCode is NULL, the IN test is not true and control
            // goes to the ELSE branch.
            oSQL.Append("  IF ( @PostalCode IN (SELECT Area \n");
            oSQL.Append("                       FROM   AnnouncementArea) \n");
            // Only year parts are compared. With a current year Y, a birth year of Y−19 passes
            // (Y−19 > Y−20) but Y−20 fails, even for a child born late in that year. A NULL
            // @BirthDate makes this test and the ELSE test unknown, so nothing is inserted.
            oSQL.Append("       AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) ) \n");
            oSQL.Append("    BEGIN \n");
            oSQL.Append("        INSERT INTO SePediatricResponsibility \n");
            oSQL.Append("                    ([PatientActor_ID], \n");
            oSQL.Append("                     [User_ID], \n");
            oSQL.Append("                     [Business_ID], \n");
            oSQL.Append("                     [Active], \n");
            oSQL.Append("                     [RegDate], \n");
            oSQL.Append("                     [ChangedCode], \n");
            oSQL.Append("                     [IsInCatchmentarea], \n");
            oSQL.Append("                     [ListedStartDate], \n");
            oSQL.Append("                     [ListedEndDate], \n");
            oSQL.Append("                     [NotListedCode]) \n");
            // Each call that meets the condition inserts one new row. User_ID, Business_ID and the
            // listing columns are copied from this patient's latest SePediatricResponsibility row.
            oSQL.Append("        SELECT Patient.ActorID, \n");
            oSQL.Append("               [User_ID], \n");
            oSQL.Append("               Business_ID, \n");
            // Active 1, RegDate at the time of the call and ChangedCode 4 are fixed values. They
            // do not come from the earlier row.
            oSQL.Append("               1         AS Active, \n");
            oSQL.Append("               Getdate() AS RegDate, \n");
            oSQL.Append("               4         AS ChangedCode, \n");
            oSQL.Append("               1         AS IsInCatchmentArea, \n");
            oSQL.Append("               ListedStartDate, \n");
            oSQL.Append("               ListedEndDate, \n");
            oSQL.Append("               NotListedCode \n");
            oSQL.Append("        FROM   Patient \n");
            // LEFT JOIN, so a patient with no earlier responsibility row still yields one source
            // row. In that case the copied User_ID, Business_ID and listing columns are NULL. If
            // Patient has no row for @ActorID, nothing is inserted.
            oSQL.Append("               LEFT JOIN [SePediatricResponsibility] \n");
            oSQL.Append("                 ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n");
            oSQL.Append("        WHERE  Patient.ActorID = @ActorID \n");
            // Keeps only the row whose ID is the largest for its patient, or the NULL row from the
            // LEFT JOIN. This limits the copy to one source row per call instead of one per
            // earlier entry.
            oSQL.Append("               AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n");
            oSQL.Append("                                                   FROM   SePediatricResponsibility \n");
            oSQL.Append("                                                   GROUP  BY PatientActor_ID) \n");
            oSQL.Append("                      OR PediatricResponsibilityID IS NULL ) \n");
            oSQL.Append("    END \n");
            oSQL.Append("  ELSE \n");
            // Reached when the postal code is not in AnnouncementArea, or is NULL. The same age
            // test applies, and a matching patient still gets a row.
            oSQL.Append("    IF ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 20 ) ) \n");
            oSQL.Append("      BEGIN \n");
            oSQL.Append("          INSERT INTO SePediatricResponsibility \n");
            oSQL.Append("                      ([PatientActor_ID], \n");
            oSQL.Append("                       [User_ID], \n");
            oSQL.Append("                       [Business_ID], \n");
            oSQL.Append("                       [Active], \n");
            oSQL.Append("                       [RegDate], \n");
            oSQL.Append("                       [ChangedCode], \n");
            oSQL.Append("                       [IsInCatchmentarea], \n");
            oSQL.Append("                       [ListedStartDate], \n");
            oSQL.Append("                       [ListedEndDate], \n");
            oSQL.Append("                       [NotListedCode]) \n");
            oSQL.Append("          SELECT Patient.ActorID, \n");
            oSQL.Append("                 [User_ID], \n");
            oSQL.Append("                 Business_ID, \n");
            oSQL.Append("                 1         AS Active, \n");
            oSQL.Append("                 Getdate() AS RegDate, \n");
            oSQL.Append("                 4         AS ChangedCode, \n");
            // The only difference from the first insert: the patient is recorded as outside the
            // catchment area.
            oSQL.Append("                 0         AS IsInCatchmentArea, \n");
            oSQL.Append("                 ListedStartDate, \n");
            oSQL.Append("                 ListedEndDate, \n");
            oSQL.Append("                 NotListedCode \n");
            oSQL.Append("          FROM   Patient \n");
            oSQL.Append("                 LEFT JOIN [SePediatricResponsibility] \n");
            oSQL.Append("                   ON Patient.ActorID = [SePediatricResponsibility].PatientActor_ID \n");
            oSQL.Append("          WHERE  Patient.ActorID = @ActorID \n");
            oSQL.Append("                 AND ( PediatricResponsibilityID IN (SELECT Max(PediatricResponsibilityID) \n");
            oSQL.Append("                                                     FROM   SePediatricResponsibility \n");
            oSQL.Append("                                                     GROUP  BY PatientActor_ID) \n");
            oSQL.Append("                        OR PediatricResponsibilityID IS NULL ) \n");
            oSQL.Append("      END \n");
            oSQL.Append(" \n");
            // Runs last, after the upsert and any pediatric insert, so the returned patient record
            // is read once all writes are done.
            oSQL.Append("  EXEC Selectpatientbyid @ActorID \n");
            oSQL.Append(" \n");
            oSQL.Append("  RETURN ");

            // The built text becomes the SP's CommandLine, as in the earlier methods, and the SP
            // object is returned to the caller.
            lSP.CommandLine = oSQL.ToString();
            return lSP;
        }
    }
}
