/*
 * Builds the T-SQL CREATE PROCEDURE text for the InsertRecall, UpdateRecall, UpdateRecordTextView
 * and InsertRecordTextView stored procedures, one variant for each span of application versions
 * and builds. Each method creates an SP object that carries the procedure name and a start and end
 * version/build pair. It then fills the shared _commandLine field one line at a time, copies the
 * finished text into SP.CommandLine and returns the SP. The OpusDB attribute on each method
 * repeats that span and adds a number that stays the same for every variant of one procedure. The
 * variants of one procedure chain end to start, so the end build of one variant is the start build
 * of the next.
 */
using System;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Windows.Forms;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region InsertRecall

        /// <summary>
        /// Earliest InsertRecall variant, covering Opus60 build 0 up to Opus71 build 1832. Its
        /// procedure takes ten parameters, writes them into the ten matching Recall columns, and
        /// then selects the new row back by RecallGUID. The caller therefore receives the stored
        /// record as a result set.
        /// </summary>
        [OpusDB(
          "InsertRecall",
          5620,
          OpusAppVer.Opus60,
          0,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus71,
          1832
          )]
        public SP InsertRecall1832()
        {
            // The constructor arguments match the attribute above: name, start version and build,
            // an empty string, then end version and build. Unlike the attribute, they leave out
            // the Int16.MaxValue build.
            SP opusObj = new SP("InsertRecall", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1832);
            // The reset is needed because _commandLine is a field that every builder in this class
            // shares. Without it, the new procedure text would be appended after whatever text the
            // previous builder call left behind.
            _commandLine = "";
            _commandLine += "\n";
            _commandLine += "\n";
            // CREATE, unlike ALTER, fails if dbo.InsertRecall already exists. This text can
            // therefore only install the procedure into a database that does not have it yet.
            _commandLine += "CREATE PROCEDURE dbo.InsertRecall\n";
            _commandLine += "\n";
            _commandLine += "	(\n";
            _commandLine += "	    @RecallGUID uniqueidentifier,\n";
            _commandLine += "		@Patient_ID int,\n";
            _commandLine += "		@Business_ID int,\n";
            _commandLine += "		@Employee_ID int,\n";
            _commandLine += "		@BookingModel_ID int,\n";
            // RecallInterval and BookingDuration are tinyint, so only values from 0 to 255 can be
            // passed. A value such as 300 fails conversion before the INSERT runs.
            _commandLine += "		@RecallInterval tinyint,\n";
            _commandLine += "		@NextRecall smalldatetime,\n";
            _commandLine += "		@BookingDuration tinyint,\n";
            // Varchar parameters cut longer input to their declared length without an error. A
            // 160-character scheduler text would be stored as its first 150 characters.
            _commandLine += "		@SchedulerText varchar(150),\n";
            _commandLine += "		@Notes varchar(100)\n";
            _commandLine += "		\n";
            _commandLine += "	)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // NOCOUNT ON suppresses the rows-affected message for the INSERT. The select at the
            // end is then the only output the caller gets back.
            _commandLine += "	SET NOCOUNT ON\n";
            _commandLine += "	INSERT INTO Recall(RecallGUID, Patient_ID, Business_ID, Employee_ID, BookingModel_ID, RecallInterval,\n";
            _commandLine += "		NextRecall, BookingDuration, SchedulerText, Notes)	\n";
            _commandLine += "	VALUES (@RecallGUID, @Patient_ID,\n";
            _commandLine += "		@Business_ID,\n";
            _commandLine += "		@Employee_ID,\n";
            _commandLine += "		@BookingModel_ID,\n";
            _commandLine += "		@RecallInterval,\n";
            _commandLine += "		CONVERT(SMALLDATETIME, @NextRecall, 103), \n";
            _commandLine += "		@BookingDuration,\n";
            _commandLine += "		@SchedulerText,\n";
            _commandLine += "		@Notes)\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "	 \n";
            // Reading the row back returns columns that the INSERT does not name, such as
            // TS_Recall, which UpdateRecall compares. The caller gets that timestamp here for a
            // later update. The caller already knows the RecallGUID because it supplied it.
            _commandLine += "select * from Recall where RecallGUID = @RecallGUID\n";
            _commandLine += "\n";

            // The text is handed to the SP only once all lines are appended. _commandLine keeps
            // this text until the next builder resets it.
            opusObj.CommandLine = _commandLine;

            return opusObj;
        }

        [OpusDB(
          "InsertRecall",
          5620,
          OpusAppVer.Opus71,
          1832,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus71,
          1913
          )]
        public SP InsertRecall1913()
        {
            // Start build 1832 equals the end build of InsertRecall1832, so the two spans meet
            // without a gap.
            SP opusObj = new SP("InsertRecall", OpusAppVer.Opus71, 1832, "", OpusAppVer.Opus71, 1913);
            _commandLine = "";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.InsertRecall\n";
            _commandLine += "\n";
            _commandLine += "	(\n";
            _commandLine += "	    @RecallGUID uniqueidentifier,\n";
            _commandLine += "		@Patient_ID int,\n";
            _commandLine += "		@Business_ID int,\n";
            _commandLine += "		@Employee_ID int,\n";
            _commandLine += "		@BookingModel_ID int,\n";
            _commandLine += "		@RecallInterval tinyint,\n";
            _commandLine += "		@NextRecall smalldatetime,\n";
            _commandLine += "		@BookingDuration tinyint,\n";
            _commandLine += "		@SchedulerText varchar(150),\n";
            _commandLine += "		@Notes varchar(100),\n";
            // @RecallTag has no default, so every call to this procedure must pass it, even if
            // only as NULL.
            _commandLine += "		@RecallTag varchar(50)\n";
            _commandLine += "		\n";
            _commandLine += "	)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT ON\n";
            _commandLine += "	INSERT INTO Recall(RecallGUID, Patient_ID, Business_ID, Employee_ID, BookingModel_ID, RecallInterval,\n";
            _commandLine += "		NextRecall, BookingDuration, SchedulerText, Notes, RecallTag)	\n";
            _commandLine += "	VALUES (@RecallGUID, @Patient_ID,\n";
            _commandLine += "		@Business_ID,\n";
            _commandLine += "		@Employee_ID,\n";
            _commandLine += "		@BookingModel_ID,\n";
            _commandLine += "		@RecallInterval,\n";
            _commandLine += "		CONVERT(SMALLDATETIME, @NextRecall, 103), \n";
            _commandLine += "		@BookingDuration,\n";
            _commandLine += "		@SchedulerText,\n";
            _commandLine += "		@Notes,\n";
            _commandLine += "		@RecallTag)\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "	 \n";
            _commandLine += "select * from Recall where RecallGUID = @RecallGUID\n";
            _commandLine += "\n";

            opusObj.CommandLine = _commandLine;

            return opusObj;
        }

        [OpusDB(
          "InsertRecall",
          5620,
          OpusAppVer.Opus71,
          1913,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus71,
          2794
          )]
        public SP InsertRecall2794()
        {
            // Start build 1913 equals the end build of InsertRecall1913, so this span continues
            // where that one stops.
            SP opusObj = new SP("InsertRecall", OpusAppVer.Opus71, 1913, "", OpusAppVer.Opus71, 2794);
            _commandLine = "";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.InsertRecall\n";
            _commandLine += "\n";
            _commandLine += "	(\n";
            _commandLine += "	    @RecallGUID uniqueidentifier,\n";
            _commandLine += "		@Patient_ID int,\n";
            _commandLine += "		@Business_ID int,\n";
            _commandLine += "		@Employee_ID int,\n";
            _commandLine += "		@BookingModel_ID int,\n";
            _commandLine += "		@RecallInterval tinyint,\n";
            _commandLine += "		@NextRecall smalldatetime,\n";
            _commandLine += "		@BookingDuration tinyint,\n";
            _commandLine += "		@SchedulerText varchar(150),\n";
            _commandLine += "		@Notes varchar(100),\n";
            _commandLine += "		@RecallTag varchar(50),\n";
            _commandLine += "		@Level int,\n";
            // None of the thirteen parameters has a default. A caller must pass all of them, with
            // NULL where a value is unknown.
            _commandLine += "		@QueueCategory_GUID uniqueidentifier\n";
            _commandLine += "		\n";
            _commandLine += "	)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT ON\n";
            _commandLine += "	INSERT INTO Recall(RecallGUID, Patient_ID, Business_ID, Employee_ID, BookingModel_ID, RecallInterval,\n";
            _commandLine += "		NextRecall, BookingDuration, SchedulerText, Notes, RecallTag, Level, QueueCategory_GUID)	\n";
            _commandLine += "	VALUES (@RecallGUID, @Patient_ID,\n";
            _commandLine += "		@Business_ID,\n";
            _commandLine += "		@Employee_ID,\n";
            _commandLine += "		@BookingModel_ID,\n";
            _commandLine += "		@RecallInterval,\n";
            _commandLine += "		CONVERT(SMALLDATETIME, @NextRecall, 103), \n";
            _commandLine += "		@BookingDuration,\n";
            _commandLine += "		@SchedulerText,\n";
            _commandLine += "		@Notes,\n";
            _commandLine += "		@RecallTag,\n";
            _commandLine += "		@Level,\n";
            _commandLine += "		@QueueCategory_GUID)\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "		\n";
            _commandLine += "	 \n";
            _commandLine += "select * from Recall where RecallGUID = @RecallGUID\n";
            _commandLine += "\n";

            opusObj.CommandLine = _commandLine;

            return opusObj;
        }


        #endregion

        #region UpdateRecall

        /// <summary>
        /// Earliest UpdateRecall variant, covering Opus60 build 0 up to Opus71 build 1832. It
        /// overwrites the editable columns of one Recall row identified by RecallGUID. The update
        /// only takes effect while the row's TS_Recall still equals the timestamp the caller
        /// passes.
        /// </summary>
        [OpusDB(
          "UpdateRecall",
          5625,
          OpusAppVer.Opus60,
          0,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus71,
          1832
          )]
        public SP UpdateRecall1832()
        {
            // The span here matches InsertRecall1832, so an insert and an update variant apply
            // over the same builds.
            SP opusObj = new SP("UpdateRecall", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1832);
            _commandLine = "";
            _commandLine += "		CREATE PROCEDURE dbo.UpdateRecall\n";
            _commandLine += "\n";
            _commandLine += "	(\n";
            _commandLine += "	    @RecallGUID uniqueidentifier,\n";
            // @TS_Recall holds the row's timestamp as the caller last read it. SQL Server changes
            // a timestamp column on every write to the row, so any update made in between makes
            // this value stale.
            _commandLine += "		@TS_Recall timestamp,\n";
            _commandLine += "		@Patient_ID int,\n";
            _commandLine += "		@Business_ID int,\n";
            _commandLine += "		@Employee_ID int,\n";
            _commandLine += "		@BookingModel_ID int,\n";
            _commandLine += "		@RecallInterval tinyint,\n";
            // @LastRecall is the only parameter with a default. If a call omits it, LastRecall is
            // overwritten with NULL rather than left unchanged.
            _commandLine += "		@LastRecall smalldatetime = null,\n";
            _commandLine += "		@NextRecall smalldatetime,\n";
            _commandLine += "		@BookingDuration tinyint,\n";
            _commandLine += "		@SchedulerText varchar(150),\n";
            _commandLine += "		@Notes varchar(100)\n";
            _commandLine += "	)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // NOCOUNT stays off here, so the rows-affected count reaches the caller. A count of 0
            // means the GUID was not found or the timestamp no longer matched.
            _commandLine += "	/* SET NOCOUNT ON */\n";
            _commandLine += "	UPDATE Recall SET \n";
            // The SET list does not include RecallGUID or Patient_ID. An update through this
            // procedure therefore never changes a recall's key or its patient.
            _commandLine += "		Business_ID = @Business_ID, \n";
            _commandLine += "		Employee_ID = @Employee_ID,\n";
            _commandLine += "		BookingModel_ID = @BookingModel_ID,\n";
            _commandLine += "		RecallInterval = @RecallInterval,\n";
            _commandLine += "		LastRecall = @LastRecall,\n";
            _commandLine += "		NextRecall = @NextRecall,\n";
            _commandLine += "		BookingDuration = @BookingDuration,\n";
            _commandLine += "		SchedulerText = @SchedulerText,\n";
            _commandLine += "		Notes = @Notes\n";
            // Optimistic concurrency check. If the row is read with timestamp X and another
            // session then saves it, the row's timestamp changes to some new value Y. A later call
            // that still passes X matches no row and updates nothing.
            _commandLine += "	WHERE RecallGUID = @RecallGUID AND TS_Recall = @TS_Recall\n";
            _commandLine += "	\n";
            _commandLine += "	RETURN \n";
            _commandLine += "	select * from Recall where RecallGUID = @RecallGUID\n";



            opusObj.CommandLine = _commandLine;

            return opusObj;
        }

        [OpusDB(
          "UpdateRecall",
          5625,
          OpusAppVer.Opus71,
          1832,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus71,
          1913
          )]
        public SP UpdateRecall1913()
        {
            // This span starts at build 1832, where UpdateRecall1832 ends.
            SP opusObj = new SP("UpdateRecall", OpusAppVer.Opus71, 1832, "", OpusAppVer.Opus71, 1913);
            _commandLine = "";
            _commandLine += "		CREATE PROCEDURE dbo.UpdateRecall\n";
            _commandLine += "\n";
            _commandLine += "	(\n";
            _commandLine += "	    @RecallGUID uniqueidentifier,\n";
            _commandLine += "		@TS_Recall timestamp,\n";
            _commandLine += "		@Patient_ID int,\n";
            _commandLine += "		@Business_ID int,\n";
            _commandLine += "		@Employee_ID int,\n";
            _commandLine += "		@BookingModel_ID int,\n";
            _commandLine += "		@RecallInterval tinyint,\n";
            _commandLine += "		@LastRecall smalldatetime = null,\n";
            _commandLine += "		@NextRecall smalldatetime,\n";
            _commandLine += "		@BookingDuration tinyint,\n";
            _commandLine += "		@SchedulerText varchar(150),\n";
            _commandLine += "		@Notes varchar(100),\n";
            _commandLine += "		@RecallTag varchar(50)\n";
            _commandLine += "	)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	/* SET NOCOUNT ON */\n";
            _commandLine += "	UPDATE Recall SET \n";
            _commandLine += "		Business_ID = @Business_ID, \n";
            _commandLine += "		Employee_ID = @Employee_ID,\n";
            _commandLine += "		BookingModel_ID = @BookingModel_ID,\n";
            _commandLine += "		RecallInterval = @RecallInterval,\n";
            _commandLine += "		LastRecall = @LastRecall,\n";
            _commandLine += "		NextRecall = @NextRecall,\n";
            _commandLine += "		BookingDuration = @BookingDuration,\n";
            _commandLine += "		SchedulerText = @SchedulerText,\n";
            _commandLine += "		Notes = @Notes,\n";
            // RecallTag is always overwritten, so a caller that passes NULL clears any tag stored
            // earlier.
            _commandLine += "		RecallTag = @RecallTag\n";
            _commandLine += "	WHERE RecallGUID = @RecallGUID AND TS_Recall = @TS_Recall\n";
            _commandLine += "	\n";
            _commandLine += "	RETURN \n";
            _commandLine += "	select * from Recall where RecallGUID = @RecallGUID\n";



            opusObj.CommandLine = _commandLine;

            return opusObj;
        }

        [OpusDB(
          "UpdateRecall",
          5625,
          OpusAppVer.Opus71,
          1913,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus71,
          2794
          )]
        public SP UpdateRecall2794()
        {
            // Start build 1913 is the end build of UpdateRecall1913.
            SP opusObj = new SP("UpdateRecall", OpusAppVer.Opus71, 1913, "", OpusAppVer.Opus71, 2794);
            _commandLine = "";
            _commandLine += "		CREATE PROCEDURE dbo.UpdateRecall\n";
            _commandLine += "\n";
            _commandLine += "	(\n";
            _commandLine += "	    @RecallGUID uniqueidentifier,\n";
            _commandLine += "		@TS_Recall timestamp,\n";
            _commandLine += "		@Patient_ID int,\n";
            _commandLine += "		@Business_ID int,\n";
            _commandLine += "		@Employee_ID int,\n";
            _commandLine += "		@BookingModel_ID int,\n";
            _commandLine += "		@RecallInterval tinyint,\n";
            _commandLine += "		@LastRecall smalldatetime = null,\n";
            _commandLine += "		@NextRecall smalldatetime,\n";
            _commandLine += "		@BookingDuration tinyint,\n";
            _commandLine += "		@SchedulerText varchar(150),\n";
            _commandLine += "		@Notes varchar(100),\n";
            _commandLine += "		@RecallTag varchar(50),\n";
            _commandLine += "		@Level int,\n";
            // Neither new parameter has a default. A call that leaves them out fails instead of
            // keeping the stored values.
            _commandLine += "		@QueueCategory_GUID uniqueidentifier\n";

            _commandLine += "	)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	/* SET NOCOUNT ON */\n";
            _commandLine += "	UPDATE Recall SET \n";
            _commandLine += "		Business_ID = @Business_ID, \n";
            _commandLine += "		Employee_ID = @Employee_ID,\n";
            _commandLine += "		BookingModel_ID = @BookingModel_ID,\n";
            _commandLine += "		RecallInterval = @RecallInterval,\n";
            _commandLine += "		LastRecall = @LastRecall,\n";
            _commandLine += "		NextRecall = @NextRecall,\n";
            _commandLine += "		BookingDuration = @BookingDuration,\n";
            _commandLine += "		SchedulerText = @SchedulerText,\n";
            _commandLine += "		Notes = @Notes,\n";
            _commandLine += "		RecallTag = @RecallTag,\n";
            _commandLine += "		Level = @Level,\n";
            // Level and QueueCategory_GUID are overwritten with whatever is passed, including
            // NULL. A caller must send the current values to keep them.
            _commandLine += "		QueueCategory_GUID = @QueueCategory_GUID\n";
            _commandLine += "	WHERE RecallGUID = @RecallGUID AND TS_Recall = @TS_Recall\n";
            _commandLine += "	\n";
            _commandLine += "	RETURN \n";
            _commandLine += "	select * from Recall where RecallGUID = @RecallGUID\n";


            opusObj.CommandLine = _commandLine;

            return opusObj;
        }
        #endregion

        /// <summary>
        /// Later UpdateRecordTextView variant, covering Opus70 build 1895 up to Opus71 build 2911.
        /// It overwrites one Treatment row, found by TreatmentGUID, inside an explicit transaction.
        /// It differs from UpdateRecordTextView1895 only in PrintOutText being varchar(300) instead
        /// of varchar(150).
        /// </summary>
        [OpusDB(
          "UpdateRecordTextView",
          2190,
          OpusAppVer.Opus70,
          1895,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus71,
          2911
          )]
        public SP UpdateRecordTextView2911()
        {
            // This constructor call takes seven arguments, including the Int16.MaxValue build,
            // unlike the six-argument calls in the Recall builders.
            SP opusObj = new SP("UpdateRecordTextView", OpusAppVer.Opus70, 1895, "", (OpusBuild)Int16.MaxValue, OpusAppVer.Opus71, 2911);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[UpdateRecordTextView]\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "	@TreatmentGUID      uniqueidentifier,\n";
            _commandLine += "	@TS_Treatment       timestamp,\n";
            _commandLine += "	@Enterprise_ID	int,\n";
            _commandLine += "	@Business_ID			int,\n";
            _commandLine += "	@Employee_ID		int,\n";
            _commandLine += "	@ICD10CODE		VarChar(10), \n";
            _commandLine += "	@Material_GUID		uniqueidentifier,\n";
            _commandLine += "	@TreatmentCode_ID	int,\n";
            _commandLine += "	@Liner_GUID           uniqueidentifier,\n";
            _commandLine += "	@TreatmentColour_ID int,\n";
            _commandLine += "	@InternalCode       varchar(12),\n";
            // Longer text is cut to 3000 characters at the parameter, without an error.
            _commandLine += "	@Text               varchar(3000),\n";
            _commandLine += "	@PrintOutText       varchar(300),\n";
            _commandLine += "	@Amount             varchar(6),\n";
            _commandLine += "	@Measurement_ID     int,\n";
            _commandLine += "	@Duration        int,\n";
            _commandLine += "	\n";
            _commandLine += "	@Price_GUID           uniqueidentifier,\n";
            _commandLine += "	@SurfaceIndex       int,\n";
            // @UseInSchedular is the only parameter with a default. If it is omitted, the column
            // is set to 0.
            _commandLine += "	@UseInSchedular bit = 0,\n";
            _commandLine += "	@Insurance_GUID uniqueidentifier,\n";
            _commandLine += "	@Insurance2_GUID uniqueidentifier,\n";
            _commandLine += "	@Insurance3_GUID uniqueidentifier,\n";
            _commandLine += "	@InsuranceType tinyint,\n";
            _commandLine += "	@DiagnosisCode VarChar(5),\n";
            _commandLine += "	@Name nvarchar(80),\n";
            _commandLine += "	@Bonding_GUID uniqueidentifier,\n";
            _commandLine += "	@Etch_GUID uniqueidentifier,\n";
            _commandLine += "	@EventValue int,\n";
            _commandLine += "	@Cement_GUID uniqueidentifier\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // NOCOUNT OFF reports the rows-affected count. A count of 0 means no Treatment row has
            // the given GUID.
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += " \n";
            _commandLine += " \n";
            // The UPDATE runs inside a transaction that is committed at the end of the procedure.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += " \n";
            _commandLine += "UPDATE Treatment\n";
            // Every listed column is overwritten. A caller must send the current values of fields
            // it does not mean to change, because a NULL clears the column.
            _commandLine += "SET Enterprise_ID = @Enterprise_ID, Business_ID = @Business_ID, Employee_ID = @Employee_ID, ICD10CODE = @ICD10CODE, Price_GUID = @Price_GUID,SurfaceIndex = @SurfaceIndex, Material_GUID = @Material_GUID, TreatmentCode_ID = @TreatmentCode_ID,\n";
            _commandLine += "		Liner_GUID = @Liner_GUID, TreatmentColour_ID = @TreatmentColour_ID, InternalCode = @InternalCode, [Text] = @Text, PrintOutText = @PrintOutText,\n";
            _commandLine += "		Amount = @Amount, Measurement_ID = @Measurement_ID, Duration = @Duration, UseInSchedular = @UseInSchedular, Insurance_GUID = @Insurance_GUID, Insurance2_GUID = @Insurance2_GUID, Insurance3_GUID = @Insurance3_GUID, InsuranceType = @InsuranceType, DiagnosisCode = @DiagnosisCode, [Name] = @Name, Bonding_GUID = @Bonding_GUID, Etch_GUID = @Etch_GUID, EventValue = @EventValue, Cement_GUID = @Cement_GUID\n";
            _commandLine += "WHERE TreatmentGUID = @TreatmentGUID\n";
            // The timestamp comparison is commented out in the SQL, so rows match on TreatmentGUID
            // alone. A change saved by another session in between is overwritten. @TS_Treatment is
            // still declared without a default, so callers must pass it.
            _commandLine += "--AND   TS_Treatment = @TS_Treatment;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            opusObj.CommandLine = _commandLine;

            return opusObj;
        }

        /// <summary>
        /// Earlier UpdateRecordTextView variant, covering Opus60 build 1470 up to Opus70 build
        /// 1895. Its body is the same as UpdateRecordTextView2911, except that PrintOutText is
        /// limited to 150 characters.
        /// </summary>
        [OpusDB(
          "UpdateRecordTextView",
          2190,
          OpusAppVer.Opus60,
          1470,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus70,
          1895
          )]
        public SP UpdateRecordTextView1895()
        {
            // Starts at build 1470 rather than build 0. It ends at Opus70 build 1895, where
            // UpdateRecordTextView2911 begins.
            SP opusObj = new SP("UpdateRecordTextView", OpusAppVer.Opus60, 1470, "", (OpusBuild)Int16.MaxValue, OpusAppVer.Opus70, 1895);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[UpdateRecordTextView]\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "	@TreatmentGUID      uniqueidentifier,\n";
            _commandLine += "	@TS_Treatment       timestamp,\n";
            _commandLine += "	@Enterprise_ID	int,\n";
            _commandLine += "	@Business_ID			int,\n";
            _commandLine += "	@Employee_ID		int,\n";
            _commandLine += "	@ICD10CODE		VarChar(10), \n";
            _commandLine += "	@Material_GUID		uniqueidentifier,\n";
            _commandLine += "	@TreatmentCode_ID	int,\n";
            _commandLine += "	@Liner_GUID           uniqueidentifier,\n";
            _commandLine += "	@TreatmentColour_ID int,\n";
            _commandLine += "	@InternalCode       varchar(12),\n";
            _commandLine += "	@Text               varchar(3000),\n";
            // With varchar(150), a 200-character print text is stored as its first 150 characters.
            // The later variant accepts up to 300.
            _commandLine += "	@PrintOutText       varchar(150),\n";
            _commandLine += "	@Amount             varchar(6),\n";
            _commandLine += "	@Measurement_ID     int,\n";
            _commandLine += "	@Duration        int,\n";
            _commandLine += "	\n";
            _commandLine += "	@Price_GUID           uniqueidentifier,\n";
            _commandLine += "	@SurfaceIndex       int,\n";
            _commandLine += "	@UseInSchedular bit = 0,\n";
            _commandLine += "	@Insurance_GUID uniqueidentifier,\n";
            _commandLine += "	@Insurance2_GUID uniqueidentifier,\n";
            _commandLine += "	@Insurance3_GUID uniqueidentifier,\n";
            _commandLine += "	@InsuranceType tinyint,\n";
            _commandLine += "	@DiagnosisCode VarChar(5),\n";
            _commandLine += "	@Name nvarchar(80),\n";
            _commandLine += "	@Bonding_GUID uniqueidentifier,\n";
            _commandLine += "	@Etch_GUID uniqueidentifier,\n";
            _commandLine += "	@EventValue int,\n";
            _commandLine += "	@Cement_GUID uniqueidentifier\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += " \n";
            _commandLine += " \n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += " \n";
            _commandLine += "UPDATE Treatment\n";
            _commandLine += "SET Enterprise_ID = @Enterprise_ID, Business_ID = @Business_ID, Employee_ID = @Employee_ID, ICD10CODE = @ICD10CODE, Price_GUID = @Price_GUID,SurfaceIndex = @SurfaceIndex, Material_GUID = @Material_GUID, TreatmentCode_ID = @TreatmentCode_ID,\n";
            _commandLine += "		Liner_GUID = @Liner_GUID, TreatmentColour_ID = @TreatmentColour_ID, InternalCode = @InternalCode, [Text] = @Text, PrintOutText = @PrintOutText,\n";
            _commandLine += "		Amount = @Amount, Measurement_ID = @Measurement_ID, Duration = @Duration, UseInSchedular = @UseInSchedular, Insurance_GUID = @Insurance_GUID, Insurance2_GUID = @Insurance2_GUID, Insurance3_GUID = @Insurance3_GUID, InsuranceType = @InsuranceType, DiagnosisCode = @DiagnosisCode, [Name] = @Name, Bonding_GUID = @Bonding_GUID, Etch_GUID = @Etch_GUID, EventValue = @EventValue, Cement_GUID = @Cement_GUID\n";
            _commandLine += "WHERE TreatmentGUID = @TreatmentGUID\n";
            _commandLine += "--AND   TS_Treatment = @TS_Treatment;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            opusObj.CommandLine = _commandLine;

            return opusObj;
        }

        /// <summary>
        /// InsertRecordTextView variant for Opus70 build 1895 up to Opus71 build 2911. It inserts
        /// one Treatment row and reads it back from RecordTextView within the same transaction. The
        /// caller gets the new record in that shape.
        /// </summary>
        [OpusDB(
          "InsertRecordTextView",
          2176,
          OpusAppVer.Opus70,
          1895,
          (OpusBuild)Int16.MaxValue,
          OpusAppVer.Opus71,
          2911
          )]
        public SP InsertRecordTextView2911()
        {
            // This span is the same as UpdateRecordTextView2911, so both procedures are installed
            // together with the 300-character PrintOutText.
            SP opusObj = new SP("InsertRecordTextView", OpusAppVer.Opus70, 1895, "", (OpusBuild)Int16.MaxValue, OpusAppVer.Opus71, 2911);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[InsertRecordTextView]\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "	@TreatmentGUID uniqueidentifier,\n";
            // Many parameters default to NULL, and an omitted one leaves its column NULL. Required
            // parameters: TreatmentGUID, ICD10CODE, TreatmentCode_ID, Text, PrintOutText, the
            // three insurance GUIDs, InsuranceType, DiagnosisCode, Name and EventValue.
            _commandLine += "	@Enterprise_ID	int = null,\n";
            _commandLine += "	@Business_ID			int = null,\n";
            _commandLine += "	@Employee_ID		int = null,\n";
            _commandLine += "	@ICD10CODE	VarChar(10), \n";
            _commandLine += "	@Material_GUID		uniqueidentifier = null,\n";
            _commandLine += "	@TreatmentCode_ID	int,\n";
            _commandLine += "	@Liner_GUID           uniqueidentifier = null,\n";
            _commandLine += "	@TreatmentColour_ID int = null,\n";
            _commandLine += "	@InternalCode       varchar(12) = null,\n";
            _commandLine += "	@Text               varchar(3000),\n";
            _commandLine += "	@PrintOutText       varchar(300),\n";
            _commandLine += "	@Amount             varchar(6) = null,\n";
            _commandLine += "	@Measurement_ID     int = null,\n";
            _commandLine += "	@Duration        int = null,\n";
            _commandLine += "	\n";
            _commandLine += "	@Price_GUID         uniqueidentifier = null,\n";
            _commandLine += "	@SurfaceIndex       int = null,\n";
            _commandLine += "	@UseInSchedular bit = 0,\n";
            _commandLine += "	@Insurance_GUID uniqueidentifier,\n";
            _commandLine += "	@Insurance2_GUID uniqueidentifier,\n";
            _commandLine += "	@Insurance3_GUID uniqueidentifier,\n";
            _commandLine += "	@InsuranceType tinyint,	\n";
            _commandLine += "	@DiagnosisCode VarChar(5), \n";
            _commandLine += "	@Name nvarchar(80),\n";
            _commandLine += "	@Bonding_GUID uniqueidentifier = null,\n";
            _commandLine += "	@Etch_GUID uniqueidentifier = null,\n";
            _commandLine += "	@EventValue int,\n";
            // Parent_GUID is set only here. UpdateRecordTextView has no such parameter, so these
            // procedures fix a treatment's parent when it is inserted.
            _commandLine += "	@Parent_GUID uniqueidentifier = null,\n";
            _commandLine += "	@Cement_GUID uniqueidentifier = null\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            // NOCOUNT OFF reports a rows-affected count for both the INSERT and the SELECT,
            // alongside the SELECT's result set.
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            // The insert and the read-back form one transaction.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "	\n";
            _commandLine += "INSERT INTO Treatment (TreatmentGUID,Enterprise_ID, Business_ID,Employee_ID, ICD10CODE, Price_GUID, Material_GUID, TreatmentCode_ID, Liner_GUID,TreatmentColour_ID,	InternalCode, [Text] ,PrintOutText,\n";
            _commandLine += "						SurfaceIndex,Amount,Measurement_ID,Duration, UseInSchedular, Insurance_GUID, Insurance2_GUID, Insurance3_GUID, InsuranceType, DiagnosisCode, [Name], Bonding_GUID, Etch_GUID, EventValue, Parent_GUID, Cement_GUID)\n";
            _commandLine += "VALUES (@TreatmentGUID,@Enterprise_ID,@Business_ID,@Employee_ID, @ICD10CODE, @Price_GUID,@Material_GUID,@TreatmentCode_ID,@Liner_GUID,@TreatmentColour_ID,@InternalCode,@Text,@PrintOutText,\n";
            _commandLine += "						@SurfaceIndex,@Amount,@Measurement_ID,@Duration, @UseInSchedular, @Insurance_GUID, @Insurance2_GUID, @Insurance3_GUID, @InsuranceType, @DiagnosisCode, @Name, @Bonding_GUID, @Etch_GUID, @EventValue, @Parent_GUID, @Cement_Guid);\n";
            _commandLine += "\n";
            // Reading from RecordTextView rather than Treatment returns the row as that object
            // defines it. The SELECT sees the new row because it runs in the same transaction as
            // the INSERT.
            _commandLine += "SELECT * FROM RecordTextView WHERE TreatmentGUID = @TreatmentGUID;\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            // As in the other builders, the finished text is copied into the SP only after the
            // last line is appended.
            opusObj.CommandLine = _commandLine;

            return opusObj;
        }
    }
}
