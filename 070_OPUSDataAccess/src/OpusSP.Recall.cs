/*
 * Builds the T-SQL text of the stored procedures behind patient recalls and returns each one as an
 * SP object; no method runs anything against the server. Every public method follows the same
 * pattern: it clears the shared _commandLine field, appends the CREATE PROCEDURE script line by
 * line, copies the text into the new SP's CommandLine and returns it. The scripts work over Recall
 * rows, one RecallSetting per patient with its RecallTimeDesires children keyed by the setting's
 * GUID, and lnkRecallPatient pairs of patient IDs. Updates and deletes of Recall and RecallSetting
 * match the row's GUID together with its timestamp version. SelectNewOPUSID hands out free numbers
 * from the OPUSID pool and refills the pool when it runs dry.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;

using OPUS.Main;


namespace OPUS.DataAccess
{
    partial class OpusSP
    {

        #region Recall

        #region SelectRecallSetupByPatientID

        /// <summary>
        /// The procedure name appears in the attribute, in the SP constructor and in the CREATE
        /// PROCEDURE line; keep all three identical when renaming.
        /// </summary>
        [OpusDB("SelectRecallSetupByPatientID", 5600,
            OpusAppVer.Opus60, 1122, OPUS.Main.OpusBuild.General)]
        public SP SelectRecallSetupByPatientID()
        {
            SP sp = new SP("SelectRecallSetupByPatientID", OpusAppVer.Opus60, 0, "");
            // _commandLine is one field shared by every method here, so it must be cleared first
            // or this script would start with the previous method's text.
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectRecallSetupByPatientID\n";
            _commandLine += "/*\n";
            _commandLine += "Returns tables:\n";
            _commandLine += "Recall\n";
            _commandLine += "RecallSetting\n";
            _commandLine += "RecallTimeDesires\n";
            _commandLine += "\n";
            _commandLine += "Bookingmodels\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t)\n";
            _commandLine += "*/\n";
            _commandLine += "@patientID int\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // NOCOUNT stops the "rows affected" messages from being sent to the client between the
            // result sets that follow.
            _commandLine += "\tSET NOCOUNT ON\n";
            // Five kinds of result set come back in a fixed order: recalls sorted by NextRecall,
            // the setting, its time desires, the patient links, then whatever
            // SelectBookingModelList returns. A reader that takes them by position depends on that
            // order.
            _commandLine += "\tSELECT * FROM Recall where Patient_ID = @patientID ORDER BY NEXTRECALL;\n";
            _commandLine += "\tSELECT * FROM RecallSetting where Patient_ID = @patientID;\n";
            _commandLine += "\t\n";
            // The time desires are found through the patient's setting rows, since
            // RecallTimeDesires carries only the setting GUID and no patient ID.
            _commandLine += "\tSELECT * FROM RecallTimeDesires where RecallSetting_GUID IN (\n";
            _commandLine += "\t\tSELECT RecallSettingGUID FROM RecallSetting where Patient_ID = @patientID)\n";
            _commandLine += "\t\t\n";
            // A link pair can store the patient on either side, so both columns are tested; a link
            // saved as (12, 5) is found for patient 5 and for patient 12.
            _commandLine += "\tSELECT * FROM lnkRecallPatient where Patient_ID1 = @patientID OR Patient_ID2 = @patientID;\n";
            _commandLine += "\t\n";
            // The nested EXEC appends that procedure's result sets after the four selects above,
            // and it must already exist on the server when this procedure runs.
            _commandLine += "\tEXEC SelectBookingModelList;\n";
            _commandLine += "\t\n";
            _commandLine += "\tRETURN \n";


            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region InsertRecallSetting

        [OpusDB("InsertRecallSetting", 5610,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertRecallSetting()
        {
            SP sp = new SP("InsertRecallSetting", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.InsertRecallSetting\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t\t@RecallSettingGUID uniqueidentifier,\n";
            _commandLine += "\t\t@Patient_ID int,\n";
            _commandLine += "\t\t@NotifyType tinyint,\n";
            _commandLine += "\t\t@Notes varchar(500),\n";
            _commandLine += "\t\t@TimeDesires bit,\n";
            _commandLine += "\t\t@SelfCaller bit,\n";
            _commandLine += "\t\t@Blank bit\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\tSET NOCOUNT ON\n";
            // The statement names no timestamp column, so the server fills in the row version that
            // UpdateRecallSetting and DeleteRecallSetting compare later.
            _commandLine += "\tINSERT INTO RecallSetting \n";
            _commandLine += "\t(RecallSettingGUID, Patient_ID, NotifyType, Notes, TimeDesires, SelfCaller, Blank) \n";
            _commandLine += "\tVALUES (@RecallSettingGUID, @Patient_ID, @NotifyType, @Notes, @TimeDesires, @SelfCaller, @Blank)\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            // Reading the row back hands the caller the stored values, including that fresh row
            // version, which it needs for a later update or delete.
            _commandLine += "\tselect * from RecallSetting where RecallSettingGUID = @RecallSettingGUID\n";
            _commandLine += "\t\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region UpdateRecallSetting

        [OpusDB("UpdateRecallSetting", 5615,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdateRecallSetting()
        {
            SP sp = new SP("UpdateRecallSetting", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.UpdateRecallSetting\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t\t@RecallSettingGUID uniqueidentifier,\n";
            _commandLine += "\t\t@TS_RecallSetting timestamp,\n";
            // Patient_ID is absent from the parameter list and from the SET clause, so an update
            // never moves a setting to another patient.
            _commandLine += "/*\t\t@Patient_ID int, */\n";
            _commandLine += "\t\t@NotifyType tinyint,\n";
            _commandLine += "\t\t@Notes varchar(500),\n";
            _commandLine += "\t\t@TimeDesires bit,\n";
            _commandLine += "\t\t@SelfCaller bit,\n";
            _commandLine += "\t\t@Blank bit\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\tSET NOCOUNT ON\n";
            _commandLine += "\tUPDATE RecallSetting SET\n";
            _commandLine += "\tNotifyType = @NotifyType, \n";
            _commandLine += "\tNotes = @Notes, TimeDesires = @TimeDesires, SelfCaller = @SelfCaller, Blank = @Blank\n";
            // Matching on the timestamp as well as the GUID means that if anyone changed the row
            // after the caller read it, the versions differ and no row is updated.
            _commandLine += "\tWHERE RecallSettingGUID = @RecallSettingGUID AND TS_RecallSetting = @TS_RecallSetting\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            // This select runs whether or not the update matched. When the version check failed,
            // the returned row shows the other writer's values, not the caller's.
            _commandLine += "\tselect * from RecallSetting where RecallSettingGUID = @RecallSettingGUID\n";
            _commandLine += "\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region DeleteRecallSetting

        [OpusDB("DeleteRecallSetting", 5618,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteRecallSetting()
        {
            SP sp = new SP("DeleteRecallSetting", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "\tCREATE PROCEDURE dbo.DeleteRecallSetting\n";
            _commandLine += "\t(\n";
            _commandLine += "\t@RecallSettingGUID uniqueidentifier,\n";
            _commandLine += "\t@TS_RecallSetting timestamp\n";
            _commandLine += "\t)\n";
            _commandLine += "\tAS\n";
            _commandLine += "\n";
            // No NOCOUNT here, so the affected-row count reaches the client; a count of zero means
            // the GUID was unknown or the row version had moved on.
            _commandLine += "\tDELETE FROM RecallSetting\n";
            _commandLine += "\tWHERE \n";
            // The row version must be the one most recently read, because a stale value makes the
            // delete match nothing.
            _commandLine += "\tRecallSettingGUID = @RecallSettingGUID And TS_RecallSetting = @TS_RecallSetting\n";
            _commandLine += "\n";
            _commandLine += "\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region InsertRecall

        [OpusDB("InsertRecall", 5620,
            OpusAppVer.Opus71, 2794, OPUS.Main.OpusBuild.General)]
        public SP InsertRecall()
        {
            // Unlike most methods in this file, this one passes the same version values to the SP
            // constructor as to its attribute.
            SP sp = new SP("InsertRecall", OpusAppVer.Opus71, 2794, "");
            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.InsertRecall\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t    @RecallGUID uniqueidentifier,\n";
            _commandLine += "\t\t@Patient_ID int,\n";
            _commandLine += "\t\t@Business_ID int,\n";
            _commandLine += "\t\t@Employee_ID int,\n";
            _commandLine += "\t\t@BookingModel_ID int,\n";
            _commandLine += "\t\t@RecallInterval tinyint,\n";
            // @NextRecall is already typed smalldatetime, so the CONVERT below stores it as
            // passed; style 103 only governs conversion from text.
            _commandLine += "\t\t@NextRecall smalldatetime,\n";
            _commandLine += "\t\t@BookingDuration tinyint,\n";
            _commandLine += "\t\t@SchedulerText varchar(150),\n";
            _commandLine += "\t\t@Notes varchar(100),\n";
            _commandLine += "\t\t@RecallTag varchar(50),\n";
            _commandLine += "\t\t@Level int,\n";
            _commandLine += "\t\t@QueueCategory_GUID uniqueidentifier,\n";
            _commandLine += "\t\t@EventValue INT\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\tSET NOCOUNT ON\n";
            // LastRecall is not in the column list, so a new recall gets that column's default;
            // only UpdateRecall writes it.
            _commandLine += "\tINSERT INTO Recall(RecallGUID, Patient_ID, Business_ID, Employee_ID, BookingModel_ID, RecallInterval,\n";
            _commandLine += "\t\tNextRecall, BookingDuration, SchedulerText, Notes, RecallTag, Level, QueueCategory_GUID, EventValue) \n";
            _commandLine += "\tVALUES (@RecallGUID, @Patient_ID,\n";
            _commandLine += "\t\t@Business_ID,\n";
            _commandLine += "\t\t@Employee_ID,\n";
            _commandLine += "\t\t@BookingModel_ID,\n";
            _commandLine += "\t\t@RecallInterval,\n";
            _commandLine += "\t\tCONVERT(SMALLDATETIME, @NextRecall, 103), \n";
            _commandLine += "\t\t@BookingDuration,\n";
            _commandLine += "\t\t@SchedulerText,\n";
            _commandLine += "\t\t@Notes,\n";
            _commandLine += "\t\t@RecallTag,\n";
            _commandLine += "\t\t@Level,\n";
            _commandLine += "\t\t@QueueCategory_GUID,\n";
            _commandLine += "\t\t@EventValue)\n";
            _commandLine += "\t    \n";
            // Selecting the new row returns the server-set row version that UpdateRecall and
            // DeleteRecall need.
            _commandLine += "SELECT * FROM Recall WHERE RecallGUID = @RecallGUID\n";
            _commandLine += "\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region UpdateRecall

        [OpusDB("UpdateRecall", 5625,
            OpusAppVer.Opus71, 2794, OPUS.Main.OpusBuild.General)]
        public SP UpdateRecall()
        {
            SP sp = new SP("UpdateRecall", OpusAppVer.Opus71, 2794, "");
            _commandLine = "";

            _commandLine += "\t\tCREATE PROCEDURE dbo.UpdateRecall\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t    @RecallGUID uniqueidentifier,\n";
            _commandLine += "\t\t@TS_Recall timestamp,\n";
            // Patient_ID is accepted but not used in the SET clause, so a recall keeps the patient
            // it was inserted with.
            _commandLine += "\t\t@Patient_ID int,\n";
            _commandLine += "\t\t@Business_ID int,\n";
            _commandLine += "\t\t@Employee_ID int,\n";
            _commandLine += "\t\t@BookingModel_ID int,\n";
            _commandLine += "\t\t@RecallInterval tinyint,\n";
            // Because @LastRecall defaults to NULL, a caller that omits it sets LastRecall to NULL
            // on the row rather than keeping the old value.
            _commandLine += "\t\t@LastRecall smalldatetime = null,\n";
            _commandLine += "\t\t@NextRecall smalldatetime,\n";
            _commandLine += "\t\t@BookingDuration tinyint,\n";
            _commandLine += "\t\t@SchedulerText varchar(150),\n";
            _commandLine += "\t\t@Notes varchar(100),\n";
            _commandLine += "\t\t@RecallTag varchar(50),\n";
            _commandLine += "\t\t@Level int,\n";
            _commandLine += "\t\t@QueueCategory_GUID uniqueidentifier,\n";
            _commandLine += "\t\t@EventValue INT\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // With NOCOUNT commented out, the update's affected-row count is sent to the client,
            // where zero signals a GUID or version mismatch.
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            _commandLine += "\tUPDATE Recall SET \n";
            _commandLine += "\t\tBusiness_ID = @Business_ID, \n";
            _commandLine += "\t\tEmployee_ID = @Employee_ID,\n";
            _commandLine += "\t\tBookingModel_ID = @BookingModel_ID,\n";
            _commandLine += "\t\tRecallInterval = @RecallInterval,\n";
            _commandLine += "\t\tLastRecall = @LastRecall,\n";
            _commandLine += "\t\tNextRecall = @NextRecall,\n";
            _commandLine += "\t\tBookingDuration = @BookingDuration,\n";
            _commandLine += "\t\tSchedulerText = @SchedulerText,\n";
            _commandLine += "\t\tNotes = @Notes,\n";
            _commandLine += "\t\tRecallTag = @RecallTag,\n";
            _commandLine += "\t\tLevel = @Level,\n";
            _commandLine += "\t\tQueueCategory_GUID = @QueueCategory_GUID,\n";
            _commandLine += "\t\tEventValue = @EventValue\n";
            // As with the setting update, the version in @TS_Recall must match the stored one;
            // otherwise the update matches no row and nothing changes.
            _commandLine += "\tWHERE RecallGUID = @RecallGUID AND TS_Recall = @TS_Recall\n";
            _commandLine += "\t\n";
            _commandLine += "\tRETURN \n";
            _commandLine += "\tSELECT * FROM Recall WHERE RecallGUID = @RecallGUID\n";


            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region DeleteRecall

        [OpusDB("DeleteRecall", 5628,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteRecall()
        {
            SP sp = new SP("DeleteRecall", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.DeleteRecall\n";
            _commandLine += "(\n";
            _commandLine += "\t@RecallGUID uniqueidentifier,\n";
            _commandLine += "\t@TS_Recall timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM Recall\n";
            _commandLine += "WHERE \n";
            // Delete uses the same GUID plus version match, so a recall edited by someone else
            // since it was read stays in place.
            _commandLine += "\tRecallGUID = @RecallGUID And TS_Recall = @TS_Recall\n";
            _commandLine += "\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region InsertRecallTimeDesires

        [OpusDB("InsertRecallTimeDesires", 5630,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertRecallTimeDesires()
        {
            SP sp = new SP("InsertRecallTimeDesires", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.InsertRecallTimeDesires\n";
            _commandLine += "\t(\t\t\n";
            _commandLine += "\t\t@RecallTimeDesiresGUID uniqueidentifier, \n";
            // @RecallSetting_GUID ties the new row to its RecallSetting; the setup select finds
            // time desires only through that GUID.
            _commandLine += "\t\t@RecallSetting_GUID uniqueidentifier, \n";
            _commandLine += "\t\t@DayIndex int,\n";
            _commandLine += "\t\t@StartTime smalldatetime,\n";
            _commandLine += "\t\t@EndTime smalldatetime\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO RecallTimeDesires ( RecallTimeDesiresGUID, RecallSetting_GUID, DayIndex, StartTime, EndTime)\n";
            _commandLine += "\tVALUES (@RecallTimeDesiresGUID, @RecallSetting_GUID, \n";
            _commandLine += "\t\t\t@DayIndex, \n";
            // Start and end arrive as smalldatetime, so style 103 has no effect on these values;
            // only the time of day and DayIndex carry the window.
            _commandLine += "\t\t\tCONVERT(SMALLDATETIME, @StartTime, 103), \n";
            _commandLine += "\t\t\tCONVERT(SMALLDATETIME, @EndTime, 103))\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\t\t\t\n";
            // The new row is read back so the caller holds what the server stored.
            _commandLine += "\tSELECT * FROM RecallTimeDesires where RecallTimeDesiresGUID = @RecallTimeDesiresGUID\n";
            _commandLine += "\t\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region UpdateRecallTimeDesires

        [OpusDB("UpdateRecallTimeDesires", 5635,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdateRecallTimeDesires()
        {
            SP sp = new SP("UpdateRecallTimeDesires", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.UpdateRecallTimeDesires\n";
            _commandLine += "\t(\n";
            _commandLine += "\t\t@RecallTimeDesiresGUID uniqueidentifier,\n";
            _commandLine += "\t\t@DayIndex int,\n";
            _commandLine += "\t\t@StartTime smalldatetime,\n";
            _commandLine += "\t\t@EndTime smalldatetime\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\tSET NOCOUNT ON\n";
            // No row version takes part here, so the last update of a time desire wins whatever
            // was written before.
            _commandLine += "\tUPDATE RecallTimeDesires SET\n";
            _commandLine += "\tDayIndex = @DayIndex,\n";
            _commandLine += "\tStartTime = CONVERT(SMALLDATETIME, @StartTime, 103), \t\n";
            _commandLine += "\tEndTime = CONVERT(SMALLDATETIME, @EndTime, 103)\n";
            // The filter uses only the GUID; DayIndex and the times are all replaced together.
            _commandLine += "\tWHERE RecallTimeDesiresGUID = @RecallTimeDesiresGUID \n";
            _commandLine += "\t\t\t\n";
            // The select returns the row as it now stands, or nothing if the GUID was unknown.
            _commandLine += "\tSELECT * FROM RecallTimeDesires where RecallTimeDesiresGUID = @RecallTimeDesiresGUID\n";
            _commandLine += "\t\n";
            _commandLine += "\t\n";
            _commandLine += "\n";


            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region DeleteRecallTimeDesires

        [OpusDB("DeleteRecallTimeDesires", 5638,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteRecallTimeDesires()
        {
            SP sp = new SP("DeleteRecallTimeDesires", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.DeleteRecallTimeDesires\n";
            _commandLine += "(\n";
            _commandLine += "\t@RecallTimeDesiresGUID uniqueidentifier\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            // Deleting needs only the GUID; the parent setting and other time desires are left as
            // they are.
            _commandLine += "DELETE FROM RecallTimeDesires\n";
            _commandLine += "WHERE \n";
            _commandLine += "\tRecallTimeDesiresGUID = @RecallTimeDesiresGUID\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region InsertlnkRecallPatient

        [OpusDB("InsertlnkRecallPatient", 5640,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertlnkRecallPatient()
        {
            SP sp = new SP("InsertlnkRecallPatient", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.InsertlnkRecallPatient\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t\t@Patient_ID1 int,\n";
            _commandLine += "\t\t@Patient_ID2 int\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            // With no column list, the two values fill the table's columns in their declared
            // order, so the pair is stored exactly as given, e.g. (12, 5) and not (5, 12).
            _commandLine += "\tINSERT INTO lnkRecallPatient Values(@Patient_ID1, @Patient_ID2)\n";


            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region DeletelnkRecallPatient

        [OpusDB("DeletelnkRecallPatient", 5648,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeletelnkRecallPatient()
        {
            SP sp = new SP("DeletelnkRecallPatient", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.DeletelnkRecallPatient\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t\t@Patient_ID1 int,\n";
            _commandLine += "\t\t@Patient_ID2 int\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // NOCOUNT is commented out, so the client receives the number of link rows removed.
            _commandLine += "\t/* SET NOCOUNT ON */\t\n";
            _commandLine += "\tdelete from lnkRecallPatient \n";
            // Both orientations are matched, so calling with (5, 12) removes a link stored as (12,
            // 5), and any duplicate of either form goes too.
            _commandLine += "\twhere (Patient_ID1 = @Patient_ID1 AND Patient_ID2 = @Patient_ID2) OR\n";
            _commandLine += "\t(Patient_ID2 = @Patient_ID1 AND Patient_ID1 = @Patient_ID2)\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SelectRecallPatientsByEmployeeID 

        [OpusDB("SelectRecallPatientsByEmployeeID", 5649,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectRecallPatientsByEmployeeID()
        {
            SP sp = new SP("SelectRecallPatientsByEmployeeID", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.SelectRecallPatientsByEmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t\t@employeeID int,\n";
            _commandLine += "\t\t@startDate smalldatetime,\n";
            _commandLine += "\t\t@endDate smalldatetime\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            // DISTINCT gives one ActorID per patient even when that patient has several recalls
            // for the employee inside the range.
            _commandLine += "\tSELECT DISTINCT c.ActorID /*, c.FirstName, c.LastName, r.NextRecall, rs.*, rtd.**/\n";
            _commandLine += "\tFROM Patient c INNER JOIN Recall r \n";
            // BETWEEN includes both ends, so recalls due exactly on @startDate or @endDate count;
            // for an inner join this condition in ON filters the same as it would in WHERE.
            _commandLine += "\tON c.ActorID = r.Patient_ID AND r.NextRecall BETWEEN @startDate AND @endDate\n";
            _commandLine += "\t/*INNER JOIN RecallSetting rs ON r.Patient_ID = rs.Patient_ID\n";
            _commandLine += "\tLEFT JOIN RecallTimeDesires rtd ON rs.RecallSettingGUID = rtd.RecallSetting_GUID*/\n";
            // Only recalls assigned to this employee count, though the patient may have other
            // recalls for other employees in the same period.
            _commandLine += "\tWHERE r.Employee_ID = @employeeID\n";
            _commandLine += "\t\n";
            _commandLine += "\t\n";
            _commandLine += "\tRETURN \n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SelectRecallPatientsByPatientID

        [OpusDB("SelectRecallPatientsByPatientID", 5650,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectRecallPatientsByPatientID()
        {
            SP sp = new SP("SelectRecallPatientsByPatientID", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "\tCREATE PROCEDURE dbo.SelectRecallPatientsByPatientID\n";
            _commandLine += "\n";
            _commandLine += "\t(\n";
            _commandLine += "\t@patientID int,\n";
            _commandLine += "\t@startDate smalldatetime,\n";
            _commandLine += "\t@endDate smalldatetime\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t)\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\tAS\n";
            _commandLine += "\tSET NOCOUNT ON\n";
            // The variable holds the patient's setting GUID so the time-desire select below can
            // filter by it without a subquery.
            _commandLine += "\tDECLARE @recallSettingGUID uniqueidentifier\n";
            _commandLine += "\n";
            // Five result sets come back in this order: the patient's ID and names, recalls due in
            // the range, the setting, its time desires, then the links.
            _commandLine += "\tSELECT c.ActorID, c.FirstName, c.LastName\n";
            _commandLine += "\tFROM Patient c\n";
            _commandLine += "\tWHERE c.ActorID = @patientID;\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tSELECT * from Recall\n";
            // Recalls outside @startDate..@endDate, both ends included, are left out, unlike
            // SelectRecallSetupByPatientID, which returns all of them.
            _commandLine += "\tWHERE Patient_ID = @patientID AND NextRecall BETWEEN @startDate AND @endDate;\n";
            _commandLine += "\t\t\n";
            // The subquery must yield at most one RecallSetting row for the patient, or the
            // assignment raises an error. No row leaves the variable NULL, and comparing with NULL
            // in the later filter matches nothing, so that select returns no rows.
            _commandLine += "\tSET @recallSettingGUID = cast((select RecallSettingGUID from RecallSetting where Patient_ID = @patientID) AS VARCHAR(50));\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tSELECT * FROM RecallSetting  \n";
            _commandLine += "\tWHERE Patient_ID = @patientID;\n";
            _commandLine += "\t\t\n";
            // The filter compares RecallSetting_GUID with the variable holding the setting's GUID.
            _commandLine += "\tSELECT * FROM RecallTimeDesires WHERE RecallSetting_GUID = @recallSettingGUID;\n";
            _commandLine += "\t\t\n";
            // As in the setup select, links are matched on either column because a pair may be
            // stored in either orientation.
            _commandLine += "\tSELECT * FROM lnkRecallPatient where Patient_ID1 = @patientID OR Patient_ID2 = @patientID;\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\n";
            _commandLine += "\t/* SET NOCOUNT ON */\n";
            _commandLine += "\tRETURN \n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SelectNewOPUSID

        [OpusDB("SelectNewOPUSID", 5005,
            OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectNewOPUSID()
        {
            SP sp = new SP("SelectNewOPUSID", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "\t\t\tCREATE PROCEDURE dbo.SelectNewOPUSID\n";
            // All three flags default to 0, so a call that sets none of them goes straight to the
            // ELSE branch and returns NULL.
            _commandLine += "@Business bit = 0,\n";
            _commandLine += "@Employee bit = 0,\n";
            _commandLine += "@Patient bit = 0\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "OPUSID\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @Found bit\n";
            _commandLine += "DECLARE @OPUSID int\n";
            _commandLine += "DECLARE @NoOf int\n";
            _commandLine += "DECLARE @ID int\n";
            _commandLine += "DECLARE @Loop int\n";
            _commandLine += "\n";
            _commandLine += "SET @Loop = 0\n";
            // Only one kind of number is handed out per call; when several flags are set, Business
            // wins over Employee, and Employee over Patient.
            _commandLine += "IF(@Business > 0 OR @Employee > 0 OR @Patient > 0)\n";
            _commandLine += "BEGIN\n";
            // The transaction keeps the locks taken by the selects below until COMMIT, covering
            // the search, any refill and the in-use flag update.
            _commandLine += "\tBEGIN TRAN\n";
            _commandLine += "\tSET @Found = 0\n";
            _commandLine += "\n";
            // @Loop runs from 0 to 50, so at most 51 passes are made; if none finds a number,
            // @OPUSID stays NULL and NULL is returned.
            _commandLine += "\tWHILE (@Found = 0 AND @Loop <= 50)\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tIF(@Business > 0)\n";
            _commandLine += "\t\tBEGIN\n";
            // A number is free for businesses when no BusinessInt row uses it and its
            // BusinessIDInUse flag is 0. UPDLOCK with HOLDLOCK keeps the row locked for the whole
            // transaction. With no ORDER BY, any free number may come back, not necessarily the
            // lowest.
            _commandLine += "\t\t\tSET @OPUSID = (SELECT TOP 1 OPUSID FROM OPUSID WITH (UPDLOCK, HOLDLOCK) WHERE OPUSID NOT IN (SELECT BusinessOPUSID FROM BusinessInt WHERE NOT BusinessOPUSID IS NULL) AND BusinessIDInUse = 0)\n";
            _commandLine += "\t\tEND\n";
            _commandLine += "\t\tELSE IF(@Employee > 0)\n";
            _commandLine += "\t\tBEGIN\n";
            // The employee and patient branches apply the same rule with their own table and flag,
            // so one pool number can be handed out once to each kind.
            _commandLine += "\t\t\tSET @OPUSID = (SELECT TOP 1 OPUSID FROM OPUSID WITH (UPDLOCK, HOLDLOCK) WHERE OPUSID NOT IN (SELECT EmployeeOPUSID FROM EmployeeInt WHERE NOT EmployeeOPUSID IS NULL) AND EmployeeIDInUse = 0)\n";
            _commandLine += "\t\tEND\n";
            _commandLine += "\t\tELSE IF(@Patient > 0)\n";
            _commandLine += "\t\tBEGIN\n";
            _commandLine += "\t\t\tSET @OPUSID = (SELECT TOP 1 OPUSID FROM OPUSID WITH (UPDLOCK, HOLDLOCK) WHERE OPUSID NOT IN (SELECT CustomerNo FROM Patient WHERE NOT CustomerNo IS NULL) AND PatientIDInUse = 0)\n";
            _commandLine += "\t\tEND\n";
            _commandLine += "\t\n";
            _commandLine += "\t\tIF(NOT @OPUSID IS NULL)\n";
            _commandLine += "\t\tBEGIN\n";
            _commandLine += "\t\t\tSET @Found = 1\n";
            _commandLine += "\t\tEND\n";
            _commandLine += "\t\n";
            // The refill only runs when the search found nothing, so the count taken here is
            // normally 0.
            _commandLine += "\t\tIF(@Found = 0)\n";
            _commandLine += "\t\tBEGIN\n";
            _commandLine += "\t\t\tIF(@Business > 0)\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tSET @NoOf = (SELECT COUNT(OPUSID) FROM OPUSID WHERE OPUSID NOT IN (SELECT BusinessOPUSID FROM BusinessInt WHERE NOT BusinessOPUSID IS NULL) AND BusinessIDInUse = 0)\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\t\tELSE IF(@Employee > 0)\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tSET @NoOf = (SELECT COUNT(OPUSID) FROM OPUSID WHERE OPUSID NOT IN (SELECT EmployeeOPUSID FROM EmployeeInt WHERE NOT EmployeeOPUSID IS NULL) AND EmployeeIDInUse = 0)\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\t\tELSE IF(@Patient > 0)\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tSET @NoOf = (SELECT COUNT(OPUSID) FROM OPUSID WHERE OPUSID NOT IN (SELECT CustomerNo FROM Patient WHERE NOT CustomerNo IS NULL) AND PatientIDInUse = 0)\n";
            _commandLine += "\t\t\tEND\n";
            // The pool is topped up to 100 free numbers of the requested kind; e.g. with 0 free
            // and a highest OPUSID of 500, the rows 501 to 600 are inserted, and the next pass
            // picks one of them.
            _commandLine += "\t\t\tIF(@NoOf < 100)\n";
            _commandLine += "\t\t\tBEGIN\n";
            // ISNULL covers an empty OPUSID table, where numbering starts at 1.
            _commandLine += "\t\t\t\tSET @ID = (SELECT ISNULL(MAX(OPUSID), 0) FROM OPUSID) + 1\n";
            _commandLine += "\t\t\t\tWHILE (@NoOf < 100)\n";
            _commandLine += "\t\t\t\tBEGIN\n";
            // Only the OPUSID column is written, so the new rows' in-use flags take their column
            // defaults.
            _commandLine += "\t\t\t\t\tINSERT INTO OPUSID (OPUSID) VALUES(@ID)\n";
            _commandLine += "\t\t\t\t\tSET @ID = @ID + 1\n";
            _commandLine += "\t\t\t\t\tSET @NoOf = @NoOf + 1\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\tEND\n";
            // The counter rises on every pass, found or not; once a number is found, @Found ends
            // the loop.
            _commandLine += "\t\tSET @Loop = @Loop + 1\n";
            _commandLine += "\tEND\n";
            // The chosen number is returned before its in-use flag is set. The flag is what stops
            // the next call from picking the same number while no business, employee or patient
            // row holds it yet. The transaction and row locks make a concurrent call wait until
            // the flag is set.
            _commandLine += "\tSELECT @OPUSID AS OPUSID\n";
            // The flag is set for the same kind that the search used. If @OPUSID is NULL, the
            // update matches no row.
            _commandLine += "\tIF(@Business > 0)\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tUPDATE OPUSID SET BusinessIDInUse = 1 WHERE OPUSID = @OPUSID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\tELSE IF(@Employee > 0)\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tUPDATE OPUSID SET EmployeeIDInUse = 1 WHERE OPUSID = @OPUSID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\tELSE IF(@Patient > 0)\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tUPDATE OPUSID SET PatientIDInUse = 1 WHERE OPUSID = @OPUSID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\tCOMMIT TRAN\n";
            _commandLine += "END\n";
            _commandLine += "ELSE\n";
            // Without a flag, no transaction is opened and the caller still gets a single row,
            // with a NULL OPUSID column.
            _commandLine += "\tSELECT NULL AS OPUSID\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion
        #endregion
    }
}
