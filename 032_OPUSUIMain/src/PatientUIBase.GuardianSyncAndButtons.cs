/*
 * Keeps a patient's guardians in line with guardian rows read from PRIVILIX, and handles the
 * patient form's buttons, check boxes and group dialogs. Guardian rows are paired with PRIVILIX
 * rows through IsSameGuardianEntity. SaveGuardianFromPRIVILIX then deletes or evicts old
 * guardians, gives each new guardian a free GuardianType taken from a stack, copies fields with
 * CopyPrivilixUpdates and saves through the web service. SyncParentalResponsibilityFromPRIVILIX
 * instead writes each change through GuardianModifier and mirrors it in the loaded rows. The form
 * handlers share the current row of bmActor, the actor data in dsActor and _dsActor, the _dirty
 * flag and the _loadingData guard. DeleteAddedRows turns constraint checking off, and
 * MergeUpdatedData turns it back on.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.General.Properties;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Summary description for PatientUIBase.
    /// </summary>
    public partial class PatientUIBase : CustomerUIBase
    {

        #region Guardian updates from PRIVILIX

        /// <summary>
        /// Merges PRIVILIX guardians into the patient's guardians in dsActor and saves the whole set.
        /// Rows matched to an existing guardian update that guardian; unmatched rows not flagged
        /// GuardianToRemove become new guardians with free GuardianType slots. The result of the
        /// save replaces dsActor.
        /// </summary>
        private void SaveGuardianFromPRIVILIX(DataSet privilixPatientData, DataTable existingGuardians, int patientID)
        {
            // dataSet has data from privilix about all default guardians or is empty
            // dsActor has data from opus and is possibly empty

            foreach (var guardian in GetGuardiansToRemove(privilixPatientData, existingGuardians))
            {
                // Delete only marks a saved row as Deleted, so later steps must filter on RowState
                // to skip these guardians.
                guardian.Delete();
            }

            // The query is deferred. Each Any call and each loop below re-reads the current
            // RowState, so rows deleted above and rows evicted later drop out of later passes.
            var existingLegacyGuardians = existingGuardians.AsEnumerable().Where(row => row.RowState != DataRowState.Deleted);
            // True when no live guardian holds the GuardianParent1 type, meaning that slot is free
            // for a new guardian. The next line does the same for GuardianParent2.
            var hasNoParentOneDeleted = existingLegacyGuardians.Any(row => (eGuardianType)row["GuardianType"] == eGuardianType.GuardianParent1) == false;
            var hasNoParentTwoDeleted = existingLegacyGuardians.Any(row => (eGuardianType)row["GuardianType"] == eGuardianType.GuardianParent2) == false;

            // Maps each matched PRIVILIX row, used as the key, to the existing guardian it
            // updates. Each PRIVILIX row is visited once, so Add never sees a duplicate key.
            var SameBetweenOpusAndPRIVILIX = new Dictionary<DataRow, DataRow>();
            var newGuardiansFromPRIVILIX = new List<DataRow>();

            foreach (DataRow row in privilixPatientData.Tables["Guardian"].Rows)
            {
                // Only the first matching existing guardian is paired. The break stops the search,
                // so one PRIVILIX row never updates two guardians.
                foreach (DataRow opusGuardian in existingLegacyGuardians)
                {
                    if (IsSameGuardianEntity(opusGuardian, row))
                    {
                        SameBetweenOpusAndPRIVILIX.Add(row, opusGuardian);
                        break;
                    }
                }

                // A row flagged GuardianToRemove that matches no existing guardian is dropped.
                // NullToBool turns DBNull into false, so a null flag counts as keep.
                if (!OpusConvertDBNull.NullToBool(row["GuardianToRemove"]) && !SameBetweenOpusAndPRIVILIX.Keys.Contains(row))
                {
                    newGuardiansFromPRIVILIX.Add(row);
                }
            }

            if (newGuardiansFromPRIVILIX.Any())
            {
                // The number of existing guardians to evict. Example: 3 new rows, Parent1 free and
                // Parent2 taken gives 3 - 1 - 0 = 2 evictions. A negative result makes Take yield
                // nothing.
                var newGuardianComparedToExisting = newGuardiansFromPRIVILIX.Count - (hasNoParentOneDeleted ? 1 : 0) - (hasNoParentTwoDeleted ? 1 : 0);
                // Each new guardian takes one value from this stack with Pop, so it must hold at
                // least as many types as there are new guardians. Pop on an empty Stack throws
                // InvalidOperationException.
                var freeGuardianTypes = new Stack<int>();
                // Existing guardians not matched to an PRIVILIX guardian are evicted highest
                // GuardianType first, only as many as the new PRIVILIX guardians beyond the free parent
                // slots. Example: 3 new, Parent1 and Parent2 both free, so one existing guardian
                // is deleted and its type reused.
                foreach (DataRow existing in existingLegacyGuardians.OrderByDescending(row => row["GuardianType"]).Except(SameBetweenOpusAndPRIVILIX.Values).Take(newGuardianComparedToExisting))
                {
                    // Evicted types are pushed highest first, so after the parent slots are used
                    // up, the lowest evicted type is handed out first.
                    freeGuardianTypes.Push((int)existing["GuardianType"]);
                    existing.Delete();
                }
                // Parent2 is pushed before Parent1 so that Pop hands out Parent1 first, then
                // Parent2, and then the evicted types.
                if (hasNoParentTwoDeleted)
                {
                    freeGuardianTypes.Push((int) eGuardianType.GuardianParent2);
                }
                if (hasNoParentOneDeleted)
                {
                    freeGuardianTypes.Push((int) eGuardianType.GuardianParent1);
                }
                // Take the Datarow from the PRIVILIX set. 
                // Convert the Data to the opus Format
                // Paste in on the first free Guardian. 
                var patientIsAdult = IsLoadedPatientAdult( patientID);

                foreach (DataRow newGuardian in newGuardiansFromPRIVILIX)
                {
                    // The row comes from dsActor's Guardian table but is not yet in it. The Add on
                    // the next line inserts it as an Added row.
                    var newGuardianRow = CreateNewGuardianRow(patientID, freeGuardianTypes, newGuardian, patientIsAdult);

                    dsActor.Tables["Guardian"].Rows.Add(newGuardianRow);
                }
            }

            foreach (var updatedGuardian in SameBetweenOpusAndPRIVILIX)
            {
                // A matched guardian flagged for removal keeps its row but loses parental
                // responsibility. No other field is copied over from PRIVILIX in that case.
                if (updatedGuardian.Key["GuardianToRemove"] != DBNull.Value && Convert.ToBoolean(updatedGuardian.Key["GuardianToRemove"]))
                {
                    updatedGuardian.Value["ParentalResponsibility"] = false;
                }
                else
                {
                    CopyPrivilixUpdates(updatedGuardian.Key, updatedGuardian.Value);
                }
            }
            // The saved data set returned by the service replaces dsActor. Any DataRow reference
            // taken before this call points into the old set.
            dsActor = OpusGlobal.Instance().MainWebService.SaveGuardianDynamic(dsActor);
        }

        /// <summary>
        /// Gets the existing guardians that are not present in the PRIVILIX data.
        /// </summary>
        /// <param name="privilixGuardianData">The <see cref="DataSet"/> containing Guardian data read from PRIVILIX.</param>
        /// <param name="existingGuardians">The <see cref="DataTable"/> containing the existing Guardian data.</param>
        /// <returns>A list of existing Guardians which ought to be removed due to being removed in PRIVILIX.</returns>
        /// <remarks>
        /// Removes Guardians not in the PRIVILIX message if configured to do so.
        /// </remarks>
        private List<DataRow> GetGuardiansToRemove(DataSet privilixGuardianData, DataTable existingGuardians)
        {
            // Removal of guardians absent from PRIVILIX is opt-in through an extended property on the
            // PRIVILIX dataset. If the property is missing or not a bool, nothing is removed.
            if ((privilixGuardianData.ExtendedProperties[RemoveGuardiansWithoutParentalResponsibility] as bool?).GetValueOrDefault() == false)
            {
                return new List<DataRow>();
            }
            
            // Added rows are excluded because they are not stored yet, and Deleted rows are
            // already going. A PRIVILIX row flagged GuardianToRemove still counts as present here,
            // so its match is not returned for deletion.
            return existingGuardians
                .AsEnumerable()
                .Where(existing => existing.RowState != DataRowState.Deleted && existing.RowState != DataRowState.Added)
                .Where(existing => !privilixGuardianData.Tables["Guardian"].AsEnumerable().Any(privilixGuardian => IsSameGuardianEntity(existing, privilixGuardian)))
                .ToList();
        }
        
        /// <summary>
        /// Drops from the PRIVILIX table every guardian that matches an existing one, leaving only new
        /// guardians. ToList materialises the matches first so the table is not changed while it is
        /// enumerated.
        /// </summary>
        private void RemoveNewPrivilixGuardians(DataTable privilixGuardians, DataTable existingGuardians)
        {
            // ToList collects the matching rows first, so Rows.Remove does not change the table
            // during the LINQ enumeration.
            foreach (var guardianRow in privilixGuardians.AsEnumerable().Where(privilixGuardian => existingGuardians.AsEnumerable().Any(existing => IsSameGuardianEntity(existing, privilixGuardian))).ToList())
            {
                privilixGuardians.Rows.Remove(guardianRow);
            }
        }

        /// <summary>
        /// True only when the stored flag is non-null and equals value. A DBNull flag never
        /// matches, so the caller always writes over a missing stored value.
        /// </summary>
        private static bool HasParentalResponsibilityValue(DataRow guardian, bool value)
        {
            return guardian["ParentalResponsibility"] != DBNull.Value && Convert.ToBoolean(guardian["ParentalResponsibility"]) == value; 
        }
        /// <summary>
        /// Updates parental responsibility and parent role of the existing guardians from the PRIVILIX data.
        /// </summary>
        /// <param name="privilixGuardians">The privilix guardians.</param>
        /// <param name="existingGuardians">The existing guardians.</param>
        /// <param name="patientId">The patient id.</param>
        private void SyncParentalResponsibilityFromPRIVILIX(DataTable privilixGuardians, DataTable existingGuardians, int patientId)
        {
            // Unlike SaveGuardianFromPRIVILIX, this path saves each change at once through
            // GuardianModifier rather than saving the whole data set.
            var modifier = new GuardianModifier();
            foreach (DataRow existing in existingGuardians.Rows)
            {
                // Added guardians are not stored yet and Deleted ones are going, so neither gets
                // an immediate update through GuardianModifier.
                if (existing.RowState == DataRowState.Deleted || existing.RowState == DataRowState.Added)
                {
                    continue;
                }

                var privilixGuardian = privilixGuardians.AsEnumerable().FirstOrDefault(row => IsSameGuardianEntity(existing, row));
                if (privilixGuardian == null)
                {
                    continue;
                }
                
                // A GuardianToRemove flag forces responsibility to false. Otherwise the PRIVILIX
                // value is used, and it is null when PRIVILIX holds DBNull.
                var parentRelation = OpusConvertDBNull.NullToBool(privilixGuardian["GuardianToRemove"]) ? false : GetPrivilixParentalResponsibility(privilixGuardian);

                // With no responsibility value from PRIVILIX there is nothing to compare against,
                // so the guardian is left as it is, even if a role is present.
                if (!parentRelation.HasValue)
                {
                    continue;
                }
                var parentRole = GetPrivilixParentRole(privilixGuardian);
                // A change is needed only when PRIVILIX gives a role that differs from the stored one;
                // a missing PRIVILIX role never forces an update.
                var isChecked = parentRole.HasValue && parentRole != GetParentRole(existing, "ParentRole");
                if (HasParentalResponsibilityValue(existing, parentRelation.Value) == false || isChecked)
                {
                    // The stored data is updated first. The loaded row is then changed to match so
                    // the form shows the new values.
                    modifier.UpdateParentalResponsibilityAndRole(patientId, (int)existing["ActorID"], parentRelation.Value, parentRole);
                    // Records whether the row had no pending edits before it was changed below, so
                    // the AcceptChanges further down can restore that state.
                    var unchanged = existing.RowState == DataRowState.Unchanged;
                    existing["ParentalResponsibility"] = parentRelation.Value;
                    if (parentRole.HasValue)
                    {
                        existing["ParentRole"] = parentRole.Value;
                    }
                    if (unchanged)
                    {
                        // The change is already saved by the modifier, so an untouched row is
                        // marked unchanged again and is not reported as a pending edit. A row that
                        // already had edits keeps them pending.
                        existing.AcceptChanges();
                    }
                } 
                    
            }

            // Called after the loop so captions reflect every updated role at once.
            SetGuardianRoleCaptions();
        }
        
        private DataRow CreateNewGuardianRow( int patientID, Stack<int> freeGuardianTypes, DataRow newGuardian, bool isAdult)
        {
            var newGuardianRow = dsActor.Tables["Guardian"].NewRow();
            // Pops the next free slot. The first new guardian gets Parent1 if that slot is free.
            newGuardianRow["GuardianType"] = (eGuardianType)freeGuardianTypes.Pop();
            newGuardianRow["ActorType"] = ActorType.typeAGuardian;
            newGuardianRow["Patient_Id"] = patientID;
            // DetermineSex reads the third character of the personal number, so the sex depends on
            // that field having been filled.
            int sex = DetermineSex(newGuardian);
            newGuardianRow["Sex"] = sex;
            newGuardianRow["Active"] = 1;
            newGuardianRow["CreationType"] = ActorCreationType.Source_PRIVILIX;
            newGuardianRow["HaveNBActor"] = 0;
            // An adult patient's new guardian gets no GuardianAccess and HasBeenSet true. For a
            // minor both flags are reversed.
            newGuardianRow["GuardianAccess"] = !isAdult;
            newGuardianRow["HasBeenSet"] = isAdult;

            // Called last so PRIVILIX values fill the name, address and contact columns on top of
            // the defaults set above.
            CopyPrivilixUpdates(newGuardian, newGuardianRow);

            return newGuardianRow;
        }

        private static int DetermineSex(DataRow newGuardian)
        {
            var personalNo = newGuardian["GuardianPersonalNo"].ToString();
            // Numbers of four characters or fewer, including the empty text that DBNull gives,
            // return 0.
            if (personalNo.Length > 4)
            {
                var persDigit = personalNo[2];
                if (char.IsDigit(persDigit))
                {
                    // Convert.ToInt16 on a char gives its character code, not the digit. Because
                    // '0' is 48, the parity is the same as the digit's: '3' is 51, which is odd,
                    // so the result is 1, and an even digit gives 2.
                    return (Convert.ToInt16(persDigit) % 2) == 0 ? 2 : 1;
                }
            }
            return 0;
        }

        private void CopyPrivilixUpdates(DataRow source, DataRow destination)
        {
            // Name, birth date, personal number and address columns are always overwritten,
            // including with DBNull when PRIVILIX holds no value.
            destination["FirstName"] = source["GuardianFirstName"];
            destination["LastName"] = source["GuardianLastName"];
            destination["BirthDate"] = source["GuardianBirthDate"];
            destination["PersonalNo"] = source["GuardianPersonalNo"];

            destination["Address1"] = source["GuardianAddress"];
            destination["Address2"] = source["GuardianAddress2"];
            destination["City"] = source["GuardianCity"];
            destination["PostalCode"] = source["GuardianPostalCode"];
            destination["MunicipalityCode"] = source["GuardianMunicipalityCode"];

            // Mobile and email are copied only when PRIVILIX marks contact data as present and the
            // reservation value is exactly "no". Otherwise the existing values are kept.
            if (HasPrivilixContactInformation(source))
            {
                destination["Mobile"] = source["GuardianMobile"];
                destination["Email"] = source["GuardianEmail"];
            }

            // The PRIVILIX birth date must not be DBNull, because Convert.ToDateTime on DBNull
            // throws InvalidCastException. It is formatted day, month and two-digit year, for
            // example 5 March 1980 gives "050380".
            destination["HasDNumber"] = HasDNumber(Convert.ToDateTime(source["GuardianBirthDate"]).ToString("ddMMyy"));
            destination["HasTestNumber"] = source["GuardianHasTestNumber"];
            destination["HasTestNumber65"] = source["GuardianHasTestNumber65"];

            var parentalResponsibility = GetPrivilixParentalResponsibility(source);
            if (parentalResponsibility.HasValue)
            {
                destination["ParentalResponsibility"] = parentalResponsibility.Value;
                var parentRoleFromPrivilix = GetPrivilixParentRole(source);
                if (parentRoleFromPrivilix.HasValue)
                {
                    destination["ParentRole"] = parentRoleFromPrivilix.Value;
                }
            }
        }

        private static bool? GetPrivilixParentalResponsibility(DataRow privilixGuardian)
        {
            // The unboxing cast needs the column to hold a bool, or a cast exception is thrown.
            return privilixGuardian["GuardianHasParentalResponsibility"] != DBNull.Value ? (bool?)privilixGuardian["GuardianHasParentalResponsibility"] : null;
        }

        private bool IsLoadedPatientAdult(int patientId)
        {
            // Reads the first Patient row, so the Patient table must hold at least one row.
            var loadedData = dsActor.Tables["Patient"].Rows[0];

            // The loaded row is used only when it belongs to patientId and has both a birth date
            // and an ActorID. Otherwise the patient is loaded again through IsPatientAdult.
            return (loadedData["BirthDate"] == DBNull.Value || loadedData["ActorID"] == DBNull.Value ||
                    Convert.ToInt32(loadedData["ActorID"]) != patientId)
                ? IsPatientAdult(patientId)
                : Functions.IsAdult(Convert.ToDateTime(loadedData["BirthDate"]), OpusGlobal.Instance().App.Country);
        }

        private static bool HasPrivilixContactInformation(DataRow privilixGuardian)
        {
            // DBNull becomes "" through ToString and so fails the check. The comparison is
            // case-sensitive, so "No" also fails.
            return OpusConvertDBNull.NullToBool(privilixGuardian["GuardianHasCommonContactRegisterInformation"]) && privilixGuardian["GuardianReservation"].ToString() == "no";
        }

        private bool IsPatientAdult(int patientId)
        {
            // Builds a PatientHandler for the id and judges adulthood from its birth date using
            // the application's country setting.
            return Functions.IsAdult(new PatientHandler(patientId).Data.BirthDate, OpusGlobal.Instance().App.Country);
        }

        /// <summary>
        /// With both a birth date and a personal number stored, both must equal the PRIVILIX values.
        /// Otherwise the name decides: the birth-date-and-name branch returns the same result as
        /// the final name check, so the birth date never changes the outcome.
        /// </summary>
        private bool IsSameGuardianEntity(DataRow guardianInOpus, DataRow guardianFromPRIVILIX)
        {
            var hasBirthDate = guardianInOpus["BirthDate"] != DBNull.Value;
            // DBNull turns into "" through ToString, so a null personal number counts as missing.
            var hasPersonalNo = !string.IsNullOrEmpty(guardianInOpus["PersonalNo"].ToString());
            if (hasBirthDate && hasPersonalNo)
            {
                // Both values must match exactly. A personal number that differs only in
                // formatting counts as a different guardian.
                return OpusConvertDBNull.NullToDateLocal(guardianInOpus["BirthDate"]) == OpusConvertDBNull.NullToDateLocal(guardianFromPRIVILIX["GuardianBirthDate"]) && guardianInOpus["PersonalNo"].ToString() == guardianFromPRIVILIX["GuardianPersonalNo"].ToString();
            }

            var opusGuardianName = new PersonName(guardianInOpus["FirstName"].ToString(), guardianInOpus["LastName"].ToString());
            var privilixGuardianName = new PersonName(guardianFromPRIVILIX["GuardianFirstName"].ToString(), guardianFromPRIVILIX["GuardianLastName"].ToString());

            if (hasBirthDate && OpusConvertDBNull.NullToDateLocal(guardianInOpus["BirthDate"]) == OpusConvertDBNull.NullToDateLocal(guardianFromPRIVILIX["GuardianBirthDate"]) && opusGuardianName.IsTheSameAs(privilixGuardianName))
            {
                return true;
            }

            return opusGuardianName.IsTheSameAs(privilixGuardianName);
        }
        
        #endregion

        #region Discount group related methods

        private void ManageDiscountGroup(ComboBoxItem discountItem)
        {
            // A null item changes nothing, which leaves the patient's current discount group link
            // as it is.
            if (discountItem != null)
            {
                // The patient is the row currently shown by bmActor, so this must run while a
                // patient row is current.
                var patientId = (int)((DataRowView) bmActor.Current)["ActorID"];

                var ctrl = new DiscountGroupController();

                if (discountItem.Code != null)
                {
                    // The code must be an integer string. int.Parse throws FormatException on any
                    // other text.
                    ctrl.ConnectPatientToDiscountGroup(int.Parse(discountItem.Code), patientId);
                }
                else
                {
                    ctrl.DeleteConnectionBetweenDiscountGroupAndPatient(patientId);
                }
            }
        }
        #endregion

        #region Public Methods

        public void Undo()
        {
            try
            {
                // Rolls back every pending change in _dsActor. Added rows are dropped and edited
                // or deleted rows go back to their original values.
                _dsActor.RejectChanges();
                frmPatient.ErrorProvider.Clear();
                frmPatient.ErrorProvider.ClearErrors();
                // Clears the form's modified state after the rollback. A failure in any of these
                // steps is passed to HandleError with the undo-failed text.
                frmPatient.SetModified(false);
            }
            catch (Exception ex)
            {
                HandleError(ex, Resources.ResText_UndoFailed);
            }
        }

        protected virtual void DeleteAddedRows()
        {
            // Checking stays off until MergeUpdatedData turns it back on, so removing rows here
            // cannot trip a constraint.
            _dsActor.EnforceConstraints = false;

            RemoveRows("Guardian", DataViewRowState.Added);
            // For group links, both new and modified rows are removed, not only Added ones.
            RemoveRows("lnkActorGroup", DataViewRowState.Added | DataViewRowState.ModifiedCurrent);
            // Clears every PatientRevision row whatever its state.
            _dsActor.Tables["PatientRevision"].Rows.Clear();
        }

        private void RemoveRows(string tableName, DataViewRowState rowState)
        {
            DataTable table = _dsActor.Tables[tableName];
            // Empty filter and sort strings with a row-state filter return all rows in that state.
            // Select returns an array, so removing rows in the loop is allowed.
            foreach (DataRow selectedRow in table.Select("", "", rowState))
            {
                table.Rows.Remove(selectedRow);
            }
            // Commits what is left in the table: rows marked Deleted are dropped and modified rows
            // become Unchanged.
            table.AcceptChanges();
        }
        
        protected virtual void SaveCountrySpecificData(int patientId)
        {
            // Sweden: the card's own fields stand in SePatientActor, which the common save (UpdatePatient) does not
            // write; its answer brings back their stored values, so the ones the card changed are put back first.
            DataRow patient = ((DataRowView)bmActor.Current).Row;
            // Uses the rows saved in _patientAsEntered when present. Otherwise the current row
            // stands in.
            DataRow entered = _patientAsEntered != null ? _patientAsEntered.Rows[0] : patient;
            // Cleared right away so a later call does not reuse rows captured for this save.
            _patientAsEntered = null;
            if (OpusGlobal.Instance().App.Country != OpusCountry.Sweden || entered.RowState == DataRowState.Unchanged)
                return;
            foreach (string column in SwedishPatientFields)
            {
                // An Added row has no Original version, so all listed fields are copied. Otherwise
                // only fields whose value differs from the original are copied; the static Equals
                // also copes with DBNull.
                if (entered.RowState == DataRowState.Added || !Equals(entered[column, DataRowVersion.Original], entered[column]))
                    patient[column] = entered[column];
            }
            OpusGlobal.Instance().MainWebService.UpdatePatientSe(patientId, patient);
            // Marks the row as saved so the copied values are not seen as pending changes.
            patient.AcceptChanges();
        }

        protected virtual void MergeUpdatedData(DataSet _dsUpdatedRows)
        {
            if (_dsUpdatedRows != null)
            {
                // preserveChanges false lets the incoming values overwrite current values in rows
                // with the same key.
                _dsActor.Merge(_dsUpdatedRows, false);
            }
            // Turned on even when nothing was merged. If the data breaks a constraint at this
            // point, ADO.NET throws ConstraintException.
            _dsActor.EnforceConstraints = true;
        }

        public void Delete()
        {
            // Removes the item at the current position of the binding manager. For a bound row
            // this marks it deleted rather than saving anything.
            _bmActor.RemoveAt(_bmActor.Position);

            frmPatient.opusPhone1.Refresh();
            // Marks the form as having unsaved changes, so OKToContinue will ask before leaving.
            _dirty = true;
        }

        protected override void EndCurrentUpdate()
        {
            if (bmActor.Position >= 0)
            {
                var dataRow = (DataRowView)bmActor.Current;
                // A new row gets zero defaults for its flag columns before the edit is committed,
                // so these columns are not left null.
                if (dataRow.IsNew)
                {
                    dataRow.Row["ActorType"] = ActorType.typePatient;
                    dataRow.Row["HaveNBActor"] = 0;
                    dataRow.Row["NBHealth"] = 0;
                    dataRow.Row["Protected"] = 0;
                    dataRow.Row["AnaesthesiaWanted"] = 0;
                    dataRow.Row["SMS"] = 0;
                    dataRow.Row["OrthoRecord"] = 0;
                    dataRow.Row["OrthoRetention"] = 0;
                    dataRow.Row["OrthoActive"] = 0;

                    // The base update runs before EndCurrentEdit. A row that is neither new nor
                    // being edited is left alone.
                    base.EndCurrentUpdate();
                    bmActor.EndCurrentEdit();
                }
                else if (dataRow.IsEdit)
                {
                    base.EndCurrentUpdate();
                    bmActor.EndCurrentEdit();
                }
            }
        }

        public void PrintPatient()
        {
        // Posts the print request to the non-UI queue instead of printing here.
        MessageBroker.Instance().PostMessage(this, new RequestPrintPatientInfoEventArgs(), MessageQueues.NonUiThread);
        }

        /// <summary>
        /// Asks whether unsaved changes should be saved before continuing.
        /// </summary>
        /// <returns>The result of the user's choice.</returns>
        public override DialogResult OKToContinue()
        {
            // A read-only form has nothing to save, so it never asks the user.
            if (this.frmPatient._readOnlyMode)
            {
                return DialogResult.OK;
            }

            // Any base answer other than OK is returned as it is, without the save question.
            DialogResult dialogok = base.OKToContinue();

            if (dialogok == DialogResult.OK)
            {
                if (!_dirty)
                {
                    // When nothing is flagged yet, the pending edit is committed first so
                    // HasChanges can see edits still held in the bound row.
                    EndCurrentUpdate();
                    if (dsActor.HasChanges())
                    {
                        _dirty = true;
                    }
                }
                // Asks only when the Save button is enabled. Otherwise unsaved changes are passed
                // over with OK.
                if (_dirty && frmPatient.buttonPanel1.Save_Button.Enabled)
                {
                    var res = UserMessage.ShowWarningQuestionCancel(this.frmPatient, Resources.ResText_SaveChanges);

                    if (res == DialogResult.Yes)
                    {
                        // Yes returns Save's own result, so a failed save can stop the caller.
                        return Save();
                    }
                    if (res == DialogResult.No)
                    {
                        // No rolls back the changes and returns No. cmdNewButton_Click treats both
                        // OK and No as permission to go on.
                        Undo();
                        return DialogResult.No;
                    }
                    return DialogResult.Cancel;
                }
                return DialogResult.OK;
            }
                return dialogok;
        }

        private bool IsChildAndNoGuardianRegisterd()
        {
            DateTime patientBirthDate;
            // Parses the text form of the birth date, so DBNull gives "" and the method returns
            // false.
            if (DateTime.TryParse(dsActor.Tables["Patient"].Rows[0]["BirthDate"].ToString(), out patientBirthDate))
            {
                var ageInYears = DateTime.Today.Year - patientBirthDate.Year;

                // Takes one year off when this year's birthday is still ahead. Example: a patient
                // born in September, checked in May fourteen years later, gets 14 - 1 = 13.
                if (patientBirthDate > DateTime.Today.AddYears(-ageInYears))
                {
                    ageInYears--;
                }
                // The guardian count includes rows marked Deleted, since Rows.Count does not
                // filter on RowState.
                if (ageInYears < _ageLimitForGuardianQuestion && dsActor.Tables["Guardian"].Rows.Count == 0)
                {
                    return true;
                }
            }
            return false;

        }
        #endregion


        #region Events

        public void chkQuitted_Click(object sender, EventArgs e)
        {
            // Changes made while data loads are skipped, so they neither mark the form dirty nor
            // write to the row.
            if (!_loadingData)
            {
                _dirty = true;

                if (bmActor.Position >= 0)
                {
                    var row = (DataRowView) bmActor.Current;

                    // Checking Quitted clears Active and stamps today's date. Unchecking it clears
                    // the date and turns Active back on only when none of Quitted, Moved or
                    // Deceased is checked.
                    if (frmPatient.chkQuitted.Checked)
                    {
                        if (frmPatient.chkActive.Checked)
                        {
                            frmPatient.chkActive.Checked = false;
                        }
                        row.Row["RegQuitted"] = DateTime.Today;
                    }
                    else
                    {
                        if (!frmPatient.chkQuitted.Checked && !frmPatient.chkRegMoved.Checked &&
                            !frmPatient.chkRegDeceased.Checked)
                        {
                            frmPatient.chkActive.Checked = true;
                        }
                        row.Row["RegQuitted"] = DBNull.Value;
                    }
                }
            }
        }

        public void chkPrivilixPatient_Click(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    var row = (DataRowView)bmActor.Current;

                    // The PRIVILIXImport column follows the chkNhnpatient box, as 1 when checked
                    // and 0 when not.
                    if (frmPatient.chkNhnpatient.Checked)
                    {
                        row.Row["PRIVILIXImport"] = 1;
                    }
                    else
                    {
                        row.Row["PRIVILIXImport"] = 0;
                    }
                }
            }
        }

        public void FormShown_CheckGuardians(object sender, EventArgs e) 
        {
            // PRIVILIX guardians pending at first show force a choice between saving and reloading the
            // actor, or discarding and closing through Cancel.
            if (_dsPatientFromPRIVILIX != null && _dsPatientFromPRIVILIX.Tables["Guardian"].Rows.Count > 0)
            {
                // Any answer other than Yes, including Cancel, takes the discard path.
                var res = UserMessage.ShowWarningQuestionCancel(frmPatient, Resources.ResText_SaveChanges);
                if (res == DialogResult.Yes)
                {
                    Save();
                    var actorId = OpusGlobal.Instance().ActiveCustomer.ActorID;
                    // Reloads the actor of the active customer so the form shows the data as
                    // saved.
                    GetActor(actorId);
                }
                else
                {
                    Undo();
                    // Cleared after the rollback so the restored state is not reported as unsaved
                    // when the form is cancelled.
                    _dirty = false;
                    cmdCancelButton_Click(sender, e);
                }
            }
        }

        public void chkMoved_Click(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;

                if (bmActor.Position >= 0)
                {
                    var row = (DataRowView) bmActor.Current;

                    // Works like the Quitted handler, but with the RegMoved column.
                    if (frmPatient.chkRegMoved.Checked)
                    {
                        if (frmPatient.chkActive.Checked)
                        {
                            frmPatient.chkActive.Checked = false;
                        }
                        row.Row["RegMoved"] = DateTime.Today;
                    }
                    else
                    {
                        if (!frmPatient.chkQuitted.Checked && !frmPatient.chkRegMoved.Checked &&
                            !frmPatient.chkRegDeceased.Checked)
                        {
                            frmPatient.chkActive.Checked = true;
                        }
                        row.Row["RegMoved"] = DBNull.Value;
                    }
                }
            }
        }

        public void chkDeceased_Click(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    var row = (DataRowView) bmActor.Current;

                    if (frmPatient.chkRegDeceased.Checked)
                    {
                        if (frmPatient.chkActive.Checked)
                        {
                            frmPatient.chkActive.Checked = false;
                        }
                        var dlg = new frmDatepicker();
                        dlg.ShowDialog();
                        // Stores the Date part of dlg.res, so any time of day is dropped, and the
                        // result of the dialog is not checked.
                        row.Row["RegDeceased"] = dlg.res.Date;
                    }
                    else
                    {
                        if (!frmPatient.chkQuitted.Checked && !frmPatient.chkRegMoved.Checked &&
                            !frmPatient.chkRegDeceased.Checked)
                        {
                            frmPatient.chkActive.Checked = true;
                        }
                        row.Row["RegDeceased"] = DBNull.Value;
                    }
                }
            }
        }

        public void chkMerged_Click(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    var row = (DataRowView) bmActor.Current;

                    // Unlike the other status boxes, Merged does not touch the Active box.
                    if (frmPatient.chkMerged.Checked)
                    {
                        row.Row["RegMerged"] = DateTime.Today;
                    }
                    else
                    {
                        row.Row["RegMerged"] = DBNull.Value;
                    }
                }
            }
        }

        public void txtEmployee_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;

                // bmActor is checked for null as well, because this handler can run before binding
                // is set up.
                if (bmActor != null && bmActor.Position >= 0)
                {
                    // No selection stores DBNull. Otherwise SelectedValue must hold an int for the
                    // cast.
                    if (frmPatient.cboEmployee.SelectedIndex != -1)
                    {
                        ((DataRowView) bmActor.Current).Row["RespEmployee_ID"] =
                            (int) frmPatient.cboEmployee.SelectedValue;
                    }
                    else
                    {
                        ((DataRowView) bmActor.Current).Row["RespEmployee_ID"] = DBNull.Value;
                    }
                }
            }
        }

        protected override void cmdPrintButton_Click(object sender, System.EventArgs e)
        {
            PrintPatient();
        }
        protected override void cmdNewButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                // A new patient is added only after OKToContinue returns OK or No. Cancel or a
                // Save result other than OK keeps the current patient.
                var dlgResult = OKToContinue();
                if (dlgResult == DialogResult.OK || dlgResult == DialogResult.No)
                {
                    AddNewPatient();
                    // Uncheck UCase-boxes
                    UCaseTextBoxToggleUtil(false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        protected override void cmdSaveButton_Click(object sender, System.EventArgs e)
        {
            // The form closes only after a successful save and only when _setCustomerNo is false.
            if(Save() == DialogResult.OK && !_setCustomerNo)
                frmMainActorBase.Close();
        }
        protected override void cmdDeleteButton_Click(object sender, System.EventArgs e)
        {
            Delete();
        }
        protected override void cmdMoveFirstButton_Click(object sender, System.EventArgs e)
        {
            base.cmdMoveFirstButton_Click(sender, e);
        }
        protected override void cmdMovePreviousButton_Click(object sender, System.EventArgs e)
        {
            base.cmdMovePreviousButton_Click(sender, e);
        }
        protected override void cmdMoveNextButton_Click(object sender, System.EventArgs e)
        {
            base.cmdMoveNextButton_Click(sender, e);
        }
        protected override void cmdMoveLastButton_Click(object sender, System.EventArgs e)
        {
            base.cmdMoveLastButton_Click(sender, e);
        }
        protected override void cmdOKButton_Click(object sender, System.EventArgs e)
        {
            // Unlike the Save button, OK closes the form whatever Save returns.
            Save();
            frmMainActorBase.Close();
        }
        protected override void cmdCancelButton_Click(object sender, System.EventArgs e)
        {
            base.cmdCancelButton_Click(sender, e);
        }

        private void frmPatient_DeletePatientGroup_Click(object sender, System.EventArgs e)
        {
            try
            {
                var table = _dsActorGroups.Tables["lnkActorGroup"];
                // The confirmation is shown only when the list has items. Without items the click
                // does nothing.
                if (frmPatient.lstPatientGroups.Items != null && frmPatient.lstPatientGroups.Items.Count != 0)
                {
                    string message;
                    message = OPUS.UI.Main.Properties.Resources.frmActorGroup_msgDeleteGroup1;
                    DialogResult result = UserMessage.ShowWarningQuestion(frmPatient, 
                        message);
                    frmPatient.Refresh();
                    if (result == DialogResult.Yes)
                    {
                        // Copies the selection first, because removing or deleting rows changes
                        // SelectedItems during the loop.
                        ArrayList selectedItems = new ArrayList(frmPatient.lstPatientGroups.SelectedItems);
                        foreach (DataRowView row in selectedItems)
                        {
                            var dr = row.Row;
                            // A row that was never saved is removed outright. A saved row is only
                            // marked Deleted, so the save can remove its stored link.
                            if (dr.RowState == DataRowState.Added)
                            {
                                dr.Table.Rows.Remove(dr);
                            }
                            else
                            {
                                dr.Delete();
                            }
                        }
                    }
                }
            }
            catch (SqlException)
            {
                // Either kind of failure rolls back pending changes through Undo and shows the
                // same delete-failed message.
                Undo();
                UserMessage.ShowError(frmPatient, Resources.ResText_DeleteFailed);
            }
            catch (Exception)
            {
                Undo();
                UserMessage.ShowError(frmPatient, Resources.ResText_DeleteFailed);
            }
        }


        private void frmPatient_NewPatientGroup_Click(object sender, System.EventArgs e)
        {
            // The licence picks the dialog: the newer category registration when licensed,
            // otherwise the older frmActorGroup dialog.
            if (OpusGlobal.Instance().HasPatientCategoriesLicence())
            {
                ManageCategoriesNew();
            }
            else
            {
                ManageCategories();
            }
        }

        private void ManageCategoriesNew()
        {
            // Group ids linked before the dialog opens. Rows marked deleted are no longer linked
            // and are skipped.
            List<int> oldConnectedTo = GetOldConnectedTo();
            var actorId = (int)((DataRowView)_bmActor.Current).Row["ActorID"];

            var eArgs = new OpenPatientCategoryEventArgs(true, actorId);
            // Result is read from the same args object right after PostMessage, and only OK
            // applies the registration.
            MessageBroker.Instance().PostMessage(this, eArgs, MessageQueues.NonUiThread);
            if (eArgs.Result == DialogResult.OK)
            {
                UpdateActorGroupsFromRegistration(actorId, eArgs, oldConnectedTo);
                _dsActorGroups.HasChanges();
            }
            // Set whatever the dialog returned, so the form is always treated as changed.
            _dirty = true;
        }


        private void ManageCategories()
        {
            var updated = false;
            var allItemsChecked = new List<CboItemOpus>();
            var previouslyControlledItems = new List<int>();

            // The dialog fills both lists through ref: groups the user checked, and group ids to
            // unlink.
            var dlg = new frmActorGroup(_dsActorGroups, ref allItemsChecked, ref previouslyControlledItems);
            var res = dlg.ShowDialog(base.frm);
            base.frm.Refresh();
            if (res == DialogResult.OK)
            {
                var patientId = (int)((DataRowView) _bmActor.Current).Row["ActorID"];

                foreach (var cboItem in allItemsChecked)
                {
                    // New links are added before old ones are removed, and both use the current
                    // patient's ActorID.
                    AddActorGroupToRegistration(patientId, cboItem.ID, cboItem.DisplayedName);
                }
                foreach (var groupId in previouslyControlledItems)
                {
                    RemoveActorGroupFromRegistration(patientId, groupId);
                }

                // The form is marked dirty only when the group data actually changed, unlike
                // ManageCategoriesNew.
                if (_dsActorGroups.HasChanges())
                {
                    updated = true;
                }
            }
            if (updated)
            {
                _dirty = true;
            }

        }

        private List<int> GetOldConnectedTo()
        {
            var oldConnectedTo = new List<int>();
            foreach (DataRow row in _dsActorGroups.Tables["lnkActorGroup"].Rows)
            {
                if (row.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                // The cast needs ActorGroupID to hold an int. A DBNull value throws
                // InvalidCastException.
                oldConnectedTo.Add((int)row["ActorGroupID"]);
            }

            return oldConnectedTo;
        }

        #endregion

    }
    
}
