/*
 * Saves the extra patient columns after the base modifier's own save. UpdatePatientToSource lets
 * the base class save first, then sends the caller's changed Patient rows through the
 * InsertPatientNo and UpdatePatientNo stored procedures. UpdatePatientImportToSource adds
 * NoPatientActor rows for imported patients, and saveNSBValues writes the NSB columns back with a
 * plain UPDATE. Each save assigns the shared inherited fields (parameter arrays, command strings,
 * SourceTable, CmdType) and only then calls SaveData, so those assignments must come before the
 * call.
 */
using System;
using OPUS.Data.Main;
using System.Data.SqlClient;
using System.Data;

namespace OPUS.DataAccess.Main
{
	public class PatientModifier: PatientModifierBase
	{
		public PatientModifier(): base()
		{
		}

        public override DataSet UpdatePatientToSource(DataSet updatedDataSet, bool setCustomerNo, int userID)
        {
            // GetChanges returns a copy that holds only the changed rows, or null when nothing
            // changed. It is taken before the base save so the copy still carries the caller's
            // edits, whatever the base save does to updatedDataSet.
            DataSet dsCH = updatedDataSet.GetChanges();

            // The base call has to come first, because @PatientID below is read from the first
            // Patient row of the set it returns.
            updatedDataSet = base.UpdatePatientToSource(updatedDataSet, setCustomerNo, userID);

            // Only @PatientID holds a fixed value, the ActorID of the first Patient row, so every
            // row saved through these procedures gets that same ID. Rows[0] throws if the set has
            // no Patient row. Every other parameter names a source column and takes its value from
            // the row being saved. Note that @SpecialDecease reads the column SpecialDisease.
            insertParams = new SqlParameter[] {
				new SqlParameter("@PatientID", (int)updatedDataSet.Tables["Patient"].Rows[0]["ActorID"]),
				new SqlParameter("@NSBStatus", SqlDbType.SmallInt, 2, "NSBStatus"),
				new SqlParameter("@NSBRullenr", SqlDbType.VarChar, 6, "NSBRullenr"),
				new SqlParameter("@MarriedTo", SqlDbType.VarChar, 30, "MarriedTo"),
				new SqlParameter("@MarriedDate", SqlDbType.SmallDateTime, 4, "MarriedDate"),
				new SqlParameter("@NTH", SqlDbType.Bit, 1, "NTH"),
				new SqlParameter("@SpecialDecease", SqlDbType.Bit, 1, "SpecialDisease"),
				new SqlParameter("@FreePrescriptionCardDate", SqlDbType.DateTime,  4, "FreePrescriptionCardDate"),
				new SqlParameter("@FreeCardCheckDate", SqlDbType.DateTime,  4, "FreeCardCheckDate"),
				new SqlParameter("@HandleInsurance", SqlDbType.Bit, 1, "HandleInsurance"),
				new SqlParameter("@MunicipalityName", SqlDbType.VarChar,  50, "MunicipalityName"),
				new SqlParameter("@HealthGroup", SqlDbType.VarChar, 2, "HealthGroup"),
				new SqlParameter("@NoThanksToTreatment", SqlDbType.Bit, 1, "NoThanksToTreatment"),
                new SqlParameter("@Fylke", SqlDbType.VarChar, 50, "Fylke"),
                new SqlParameter("@OrthoRefund", SqlDbType.SmallInt, 2, "OrthoRefund"),
                new SqlParameter("@CountryCode", SqlDbType.NVarChar, 3, "CountryCode"),
                new SqlParameter("@School_ID", SqlDbType.Int, 4, "School_ID"),
                new SqlParameter("@Class", SqlDbType.VarChar, 3, "Class"),
                new SqlParameter("@ClassDate", SqlDbType.DateTime, 4, "ClassDate"),
                new SqlParameter("@HasDNumber", SqlDbType.Bit, 1, "HasDNumber"),
                new SqlParameter("@HasHNumber", SqlDbType.Bit, 1, "HasHNumber"),
                new SqlParameter("@HasFHNumber", SqlDbType.Bit, 1, "HasFHNumber"),
                new SqlParameter("@FHNumber", SqlDbType.VarChar, 11, "FHNumber"),
                new SqlParameter("@AcceptsSMSSalesOffers", SqlDbType.Bit, 1, "AcceptsSMSSalesOffers"),
                new SqlParameter("@PRIVILIXImport", SqlDbType.Bit, 1, "PRIVILIXImport"),
                new SqlParameter("@ImportedFromPRIVILIX", SqlDbType.Bit, 1, "ImportedFromPRIVILIX"),
                new SqlParameter("@SchoolDistrictArea", SqlDbType.VarChar, 20, "SchoolDistrictArea"),
                new SqlParameter("@SchoolDistrictDescription", SqlDbType.VarChar, 50, "SchoolDistrictDescription"),
                new SqlParameter("@HasTestNumber", SqlDbType.Bit, 1, "HasTestNumber"),
                new SqlParameter("@HasTestNumber65", SqlDbType.Bit, 1, "HasTestNumber65"),
                new SqlParameter("@AddressProtection", SqlDbType.TinyInt, 1, "AddressProtection"),
                new SqlParameter("@HasCitizenship", SqlDbType.Bit, 1, "HasCitizenship"),
                new SqlParameter("@CitizenshipFrom", SqlDbType.SmallDateTime, 4, "CitizenshipFrom"),
                new SqlParameter("@CitizenshipTo", SqlDbType.SmallDateTime, 4, "CitizenshipTo"),
                new SqlParameter("@HasResidencePermit", SqlDbType.Bit, 1, "HasResidencePermit"),
                new SqlParameter("@ResidencePermitType", SqlDbType.Int, 4, "ResidencePermitType"),
                new SqlParameter("@ResidencePermitFrom", SqlDbType.SmallDateTime, 4, "ResidencePermitFrom"),
                new SqlParameter("@ResidencePermitTo", SqlDbType.SmallDateTime, 4, "ResidencePermitTo"),
                new SqlParameter("@ParentalResponsibilityType", SqlDbType.Int, 4, "ParentalResponsibilityType"),
                new SqlParameter("@ReservedFromDataExport", SqlDbType.Bit, 1, "ReservedFromDataExport")
			};

            // This holds the same list as insertParams, so a column added to one procedure has to
            // be added to both arrays.
            updateParams = new SqlParameter[] {
				new SqlParameter("@PatientID", (int)updatedDataSet.Tables["Patient"].Rows[0]["ActorID"]),
				new SqlParameter("@NSBStatus", SqlDbType.SmallInt, 2, "NSBStatus"),
				new SqlParameter("@NSBRullenr", SqlDbType.VarChar, 6, "NSBRullenr"),
				new SqlParameter("@MarriedTo", SqlDbType.VarChar, 30, "MarriedTo"),
				new SqlParameter("@MarriedDate", SqlDbType.SmallDateTime, 4, "MarriedDate"),
				new SqlParameter("@NTH", SqlDbType.Bit, 1, "NTH"),
				new SqlParameter("@SpecialDecease", SqlDbType.Bit, 1, "SpecialDisease"),
				new SqlParameter("@FreePrescriptionCardDate", SqlDbType.DateTime, 4, "FreePrescriptionCardDate"),
				new SqlParameter("@FreeCardCheckDate", SqlDbType.DateTime,  4, "FreeCardCheckDate"),
				new SqlParameter("@HandleInsurance", SqlDbType.Bit, 1, "HandleInsurance"),
				new SqlParameter("@MunicipalityName", SqlDbType.VarChar,  50, "MunicipalityName"),
				new SqlParameter("@HealthGroup", SqlDbType.VarChar, 2, "HealthGroup"),
				new SqlParameter("@NoThanksToTreatment", SqlDbType.Bit, 1, "NoThanksToTreatment"),
                new SqlParameter("@Fylke", SqlDbType.VarChar, 50, "Fylke"),
                new SqlParameter("@OrthoRefund", SqlDbType.SmallInt, 2, "OrthoRefund"),
                new SqlParameter("@CountryCode", SqlDbType.NVarChar, 3, "CountryCode"),
                new SqlParameter("@School_ID", SqlDbType.Int, 4, "School_ID"),
                new SqlParameter("@Class", SqlDbType.VarChar, 3, "Class"),
                new SqlParameter("@ClassDate", SqlDbType.DateTime, 4, "ClassDate"),
                new SqlParameter("@HasDNumber", SqlDbType.Bit, 1, "HasDNumber"),
                new SqlParameter("@HasHNumber", SqlDbType.Bit, 1, "HasHNumber"),
                new SqlParameter("@HasFHNumber", SqlDbType.Bit, 1, "HasFHNumber"),
                new SqlParameter("@FHNumber", SqlDbType.VarChar, 11, "FHNumber"),
                new SqlParameter("@AcceptsSMSSalesOffers", SqlDbType.Bit, 1, "AcceptsSMSSalesOffers"),
                new SqlParameter("@PRIVILIXImport", SqlDbType.Bit, 1, "PRIVILIXImport"),
                new SqlParameter("@ImportedFromPRIVILIX", SqlDbType.Bit, 1, "ImportedFromPRIVILIX"),
                new SqlParameter("@SchoolDistrictArea", SqlDbType.VarChar, 20, "SchoolDistrictArea"),
                new SqlParameter("@SchoolDistrictDescription", SqlDbType.VarChar, 50, "SchoolDistrictDescription"),
                new SqlParameter("@HasTestNumber", SqlDbType.Bit, 1, "HasTestNumber"),
                new SqlParameter("@HasTestNumber65", SqlDbType.Bit, 1, "HasTestNumber65"),
                new SqlParameter("@AddressProtection", SqlDbType.TinyInt, 1, "AddressProtection"),
                new SqlParameter("@HasCitizenship", SqlDbType.Bit, 1, "HasCitizenship"),
                new SqlParameter("@CitizenshipFrom", SqlDbType.SmallDateTime, 4, "CitizenshipFrom"),
                new SqlParameter("@CitizenshipTo", SqlDbType.SmallDateTime, 4, "CitizenshipTo"),
                new SqlParameter("@HasResidencePermit", SqlDbType.Bit, 1, "HasResidencePermit"),
                new SqlParameter("@ResidencePermitType", SqlDbType.Int, 4, "ResidencePermitType"),
                new SqlParameter("@ResidencePermitFrom", SqlDbType.SmallDateTime, 4, "ResidencePermitFrom"),
                new SqlParameter("@ResidencePermitTo", SqlDbType.SmallDateTime, 4, "ResidencePermitTo"),
                new SqlParameter("@ParentalResponsibilityType", SqlDbType.Int, 4, "ParentalResponsibilityType"),
                new SqlParameter("@ReservedFromDataExport", SqlDbType.Bit, 1, "ReservedFromDataExport")
			};

            // CmdType is set to StoredProcedure below, so InsertString and UpdateString are
            // procedure names, not SQL text.
            InsertString = "InsertPatientNo";

            UpdateString = "UpdatePatientNo";

            // No delete procedure is named for this save.
            DeleteString = "";

            SourceTable = "Patient";

            CmdType = CommandType.StoredProcedure;

            if (dsCH != null)
                SaveData(dsCH, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

            // Returns the change set, not updatedDataSet, so callers get null when there was
            // nothing to save.
            return dsCH;
        }

        public override void UpdatePatientImportToSource(bool setCustomerNo, int userID)
        {
            base.UpdatePatientImportToSource(setCustomerNo, userID);

            // Imported rows get NoThanksToTreatment fixed at 0; the other listed columns are
            // copied from PatientImport.
            UpdateString = "INSERT INTO NoPatientActor ([ActorID], [SpecialDisease], [FreePrescriptionCardDate], [HealthGroup], CountryCode, School_ID, Class, NoThanksToTreatment) " + Environment.NewLine;
            UpdateString += "SELECT [ActorID], [SpecialDisease], [FreePrescriptionCardDate], [HealthGroup], CountryCode, School_ID, Class, 0 FROM PatientImport " + Environment.NewLine;
            // The NOT IN filter inserts only actors that have no NoPatientActor row yet, so
            // calling the import again adds nothing for actors already copied.
            UpdateString += "WHERE ActorID NOT IN (SELECT NOPA.ActorID FROM NoPatientActor NOPA); " + Environment.NewLine;

            // Runs after the base import, with the whole statement held in UpdateString at the
            // time of this parameterless SaveData call.
            SaveData();
         }

        public override DataSet saveNSBValues(DataSet dsToUpdate)
        {
            // Each parameter names a column of the NSB table and takes its value from the row
            // being updated. @ActorID in the WHERE clause picks the NoPatientActor row.
            updateParams = new SqlParameter[5];
            updateParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, "ActorID");
            updateParams[1] = new SqlParameter("@NSBStatus", SqlDbType.SmallInt, 2, "NSBStatus");
            updateParams[2] = new SqlParameter("@NSBRullenr", SqlDbType.VarChar, 6, "NSBRullenr");
            updateParams[3] = new SqlParameter("@MarriedTo", SqlDbType.VarChar, 30, "MarriedTo");
            updateParams[4] = new SqlParameter("@MarriedDate", SqlDbType.SmallDateTime, 4, "MarriedDate");

            UpdateString = "UPDATE NoPatientActor SET  NSBStatus = @NSBStatus, NSBRullenr = @NSbRullenr, MarriedTo = @MarriedTo, MarriedDate = @MarriedDate WHERE ActorID = @ActorID";


            // NSB is the table name GetNSBValues in PatientFetcher maps its result to, so the set
            // it returns can be saved here unchanged in shape.
            SourceTable = "NSB";

            UpdRowSource = System.Data.UpdateRowSource.Both;

            CmdType = CommandType.Text;

            SaveData(dsToUpdate);

            // The same DataSet instance that was passed in is returned.
            return dsToUpdate;

        }
	}
}
