/*
 * Writes SFM sync state and SFM-related journal entries. The two JSON save methods upsert the
 * SfmJson row that SfmFetcher's sync queries compare against. Setting SfmLastSync to GETDATE marks
 * the record as synced until its RevDate moves past that time. Journal writes use fixed codes that
 * SfmFetcher's queries look for.
 */
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.General;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Main
{
    public class SfmModifier : OPUSModifier
    {
        public SfmModifier()
        {
        }

        /// <summary>
        /// Inserts a row with the JSON, GUID and current time when none exists for the actor.
        /// Otherwise it updates only Json and SfmLastSync, so an existing SfmGUID is kept and the
        /// sfmGUID argument is ignored.
        /// </summary>
        public void SaveMainActorJson(string json, int actorId, string sfmGUID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@Json", json),
                new SqlParameter("@ActorId", actorId),
                new SqlParameter("@SfmGUID", sfmGUID)
            };

            string queryInsert = @"
IF (SELECT COUNT(*) FROM SfmJson WHERE Actor_ID = @ActorId) < 1
BEGIN
	INSERT INTO SfmJson (Actor_ID, Json, SfmGUID, SfmLastSync) VALUES (@ActorId, @Json, @SfmGUID, GETDATE())
END
ELSE
BEGIN
	UPDATE SfmJson SET Json = @Json, SfmLastSync = GETDATE() WHERE Actor_ID = @ActorId
END";

            DatabaseFactory.ExecuteNonQuery(queryInsert, null, parameters);
        }

        /// <summary>
        /// Runs the same upsert keyed on User_ID, so an existing SfmGUID is again left unchanged.
        /// </summary>
        public void SaveUserJson(string json, int userId, string sfmGUID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@Json", json),
                new SqlParameter("@UserId", userId),
                new SqlParameter("@SfmGUID", sfmGUID)
            };

            string query = @"
IF (SELECT COUNT(*) FROM SfmJson WHERE [User_ID] = @UserId) < 1
BEGIN 
	INSERT INTO SfmJson ([User_Id], Json, SfmGUID, SfmLastSync) VALUES (@UserId, @Json, @SfmGUID, GETDATE())
END
ELSE
BEGIN 
	UPDATE SfmJson SET Json = @Json, SfmLastSync = GETDATE() WHERE [User_Id] = @UserId
END";

            DatabaseFactory.ExecuteNonQuery(query, null, parameters);
        }

        /// <summary>
        /// Inserts a journal entry with code 22200, CodeX 1 and CodeY 1, storing elid as BID, blid
        /// as RID and the text twice. It then links sfmGUID to the new journal ID in
        /// SfmPrescription. The INSERTs return no result sets, so the final SELECT becomes
        /// Tables[0] and its ID is returned.
        /// </summary>
        public int SaveToJournal(int actorId, int userId, int blid, int elid, Guid sfmGUID, string text, DateTime date)
        {
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorId", actorId),
                new SqlParameter("@UserId", userId),
                new SqlParameter("@BLID", blid),
                new SqlParameter("@ELID", elid),
                new SqlParameter("@SfmGUID", sfmGUID),
                new SqlParameter("@Text", text),
                new SqlParameter("@Date", date)
            };

            string query = @"
INSERT INTO Journal (User_ID, BID, RID, PID, Kode, CodeX, CodeY, Tekst, Dato, Fakturert, Status, AHon, UtskTekst)
VALUES (@UserId, @ELID, @BLID, @ActorId, 22200, 1, 1, @Text, @Date, 1, 'U', 0, @Text);

DECLARE @ID INT = @@Identity;

INSERT INTO SfmPrescription (SfmGUID, Journal_ID)
VALUES (@SfmGUID, @ID);

SELECT @ID AS ID;
";
            return (int) DatabaseFactory.ExecuteDataSet(query, null, parameters).Tables[0].Rows[0]["ID"];
        }

        /// <summary>
        /// Disables one RegExternalService row and clears its credentials. It then clears both
        /// e-prescription flags on every user, since the second update has no WHERE.
        /// </summary>
        public void DeactivateFM()
        {
            string query = @"
UPDATE RegExternalService SET Active = 0, UserName = NULL, Password = NULL WHERE ExternalService_GUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09';
UPDATE [User] SET EprescriptionAssistant = 0, EprescriptionPrescriber = 0;
";

            DatabaseFactory.ExecuteNonQuery(query);
        }

        /// <summary>
        /// Writes a code 5100 journal entry with ELID as RID and BLID as BID, dated by the
        /// application clock through DateTime.Now.
        /// </summary>
        public void SaveMedicationChecked(int actorId, int userId, int blid, int elid, string text)
        {
            string query = @"
INSERT INTO Journal (PID, BID, RID, Kode, Tekst, Dato, CodeY, Status, User_ID, Fakturert) 
VALUES (@ActorId, @BLID, @ELID, @Code, @Text, @Date, 1, 'U', @User_ID, 1)
";

            List<SqlParameter> parameters = new List<SqlParameter>()
            {
                new SqlParameter("@ActorId", actorId),
                new SqlParameter("@BLID", blid),
                new SqlParameter("@ELID", elid),
                new SqlParameter("@Code", 5100),
                new SqlParameter("@Text", text),
                new SqlParameter("@Date", DateTime.Now),
                new SqlParameter("User_ID", userId),
            };

            DatabaseFactory.ExecuteNonQuery(query, null, parameters);
        }
    }
}
