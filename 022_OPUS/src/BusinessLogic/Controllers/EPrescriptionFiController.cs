/*
 * Forwards e-prescription, e-archive sync and code-table requests to two data-access objects: one
 * serves the Get, Has and Is methods, the other all remaining methods. Before each forwarded call,
 * the method copies Facade.Connection.LoginInfo onto the object it is about to use. So the login
 * current at call time, not at construction, goes with each request. A few methods check their key
 * arguments and return a fixed value without touching the data-access objects. The rest pass their
 * arguments through unchanged and return whatever the data-access object returns.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Entities.EprescriptionFi;
using OPUS.DataAccess.Main;

namespace OPUS.BusinessLogic.Controllers
{
    public class EPrescriptionFiController
    {
        /// <summary>
        /// Both objects are created once per controller and reused by every call, and their
        /// LoginInfo is overwritten before each use.
        /// </summary>
        private EPrescriptionFiFetcher _dbFetcher;
        private EPrescriptionFiModifier _dbModifier;

        public EPrescriptionFiController()
        {
            _dbFetcher = new EPrescriptionFiFetcher();
            _dbModifier = new EPrescriptionFiModifier();
        }

        /// <summary>
        /// Returns -1 for a null prescription without contacting the modifier. Otherwise it returns
        /// the modifier's int result for the prescription and journal ID.
        /// </summary>
        public int InsertIntoEPrescriptionFi(SentPrescription prescription, int journalId)
        {
            if (prescription == null)
            {
                return -1;
            }
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.InsertIntoEPrescriptionFi(prescription, journalId);
        }

        /// <summary>
        /// Journal IDs of zero or below are rejected up front and reported as false, the same
        /// answer as not invalidated.
        /// </summary>
        public bool GetEPrescriptionFiInvalidated(int journalId)
        {
            if (journalId <= 0)
            {
                return false;
            }

            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetEPrescriptionFiInvalidated(journalId);
        }

        /// <summary>
        /// Has no guard, unlike the ID-based reads, so Guid.Empty reaches the fetcher unchanged
        /// along with the isTreatmentPlan flag.
        /// </summary>
        public DataSet GetEArchiveRowsFor(Guid treatmentGuid, bool isTreatmentPlan)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetEArchiveRowsFor(treatmentGuid, isTreatmentPlan);
        }

        /// <summary>
        /// A null, empty or whitespace-only version ID, such as "  ", gives false without calling
        /// the fetcher.
        /// </summary>
        public bool HasPrescriptionForVersionId(string versionId)
        {
            if (string.IsNullOrWhiteSpace(versionId))
            {
                return false;
            }

            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.HasPrescriptionForVersionId(versionId);
        }

        public int SetOldVersionsAsHiddenInJournal(SentPrescription sentPrescription, int latestJournalId)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.SetOldVersionsAsHiddenInJournal(sentPrescription, latestJournalId);
        }

        public DataSet GetEArchiveCodeSystemTables()
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetEArchiveCodeSystemTables();
        }

        /// <summary>
        /// This and the next four Update methods share one pattern. If the DataSet has the named
        /// table, the modifier writes it and the DataSet it returns is handed back. Otherwise the
        /// same DataSet is returned untouched and LoginInfo is not set. The DataSet must not be
        /// null, since Tables is read first.
        /// </summary>
        public DataSet UpdateCodedSystemVersionFi(DataSet updatedDataSet)
        {
            if (updatedDataSet.Tables.Contains("CodedSystemVersionFi"))
            {
                _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
                return _dbModifier.UpdateCodedSystemVersionFiToSource(updatedDataSet);
            }
            return updatedDataSet;
        }

        public DataSet UpdateCodedItemFi(DataSet updatedDataSet)
        {
            if (updatedDataSet.Tables.Contains("CodedItemFi"))
            {
                _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
                return _dbModifier.UpdateCodedItemFiToSource(updatedDataSet);
            }
            return updatedDataSet;
        }

        public DataSet UpdateLnkCodedItemFlagFi(DataSet updatedDataSet)
        {
            if (updatedDataSet.Tables.Contains("lnkCodedItemFlagFi"))
            {
                _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
                return _dbModifier.UpdateLnkCodedItemFlagFiToSource(updatedDataSet);
            }
            return updatedDataSet;
        }

        public DataSet UpdateCodedItemFlagFi(DataSet updatedDataSet)
        {
            if (updatedDataSet.Tables.Contains("CodedItemFlagFi"))
            {
                _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
                return _dbModifier.UpdateCodedItemFlagFiToSource(updatedDataSet);
            }
            return updatedDataSet;
        }

        public DataSet UpdateCodedItemRelatedCodeFi(DataSet updatedDataSet)
        {
            if (updatedDataSet.Tables.Contains("CodedItemRelatedCodeFi"))
            {
                _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
                return _dbModifier.UpdateCodedItemRelatedCodeFiToSource(updatedDataSet);
            }
            return updatedDataSet;
        }

        /// <summary>
        /// The one-argument overload passes only the health ID. The three-argument form below also
        /// carries the entry and service-event OIDs, and ConfirmAddHealthSchemeToEArchive takes
        /// those same three values.
        /// </summary>
        public int AddHealthSchemeToEArchive(int healthID)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.AddHealthSchemeToEArchive(healthID);
        }

        public int AddHealthSchemeToEArchive(int healthID, string entryOid, string serviceEventOid)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.AddHealthSchemeToEArchive(healthID, entryOid, serviceEventOid);
        }

        public int ConfirmAddHealthSchemeToEArchive(int healthID, string entryOid, string serviceEventOid)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.ConfirmAddHealthSchemeToEArchive(healthID, entryOid, serviceEventOid);
        }

        /// <summary>
        /// The four ref values are filled by the fetcher. When healthID is zero or below, the
        /// method returns false before that call, so they keep whatever the caller passed in.
        /// </summary>
        public bool HasHealthSchemeInEArchive(int healthID, ref string entryOid, ref string serviceEventOid, ref bool isUpdated, ref bool isDeleted)
        {
            if (healthID <= 0)
            {
                return false;
            }

            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.HasHealthSchemeInEArchive(healthID, ref entryOid, ref serviceEventOid, ref isUpdated, ref isDeleted);
        }

        /// <summary>
        /// Uses the same guard as the health-scheme check. For journalId 0, the three ref values
        /// come back exactly as the caller set them and the result is false.
        /// </summary>
        public bool HasJournalRowInEArchive(int journalId, ref string statusId, ref string specificOid, ref bool isUpdated)
        {
            if (journalId <= 0)
            {
                return false;
            }

            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.HasJournalRowInEArchive(journalId, ref statusId, ref specificOid, ref isUpdated);
        }

        /// <summary>
        /// Returns the modifier's int result unchanged. healthID is not range-checked here, unlike
        /// in HasHealthSchemeInEArchive.
        /// </summary>
        public int SetHealthSchemeIsUpdatedFlag(int healthID, bool isUpdated)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.SetHealthSchemeIsUpdatedFlag(healthID, isUpdated);
        }

        public int SetHealthSchemeIsDeletedFlag(int healthID, bool isDeleted)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.SetHealthSchemeIsDeletedFlag(healthID, isDeleted);
        }

        /// <summary>
        /// A patient ID of zero or below yields null rather than an empty DataSet, so callers need
        /// a null check. employeeActorId is not checked.
        /// </summary>
        public DataSet GetUnsentHealthSchemes(int patientActorId, int employeeActorId)
        {
            if (patientActorId <= 0)
            {
                return null;
            }

            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetUnsentHealthSchemes(patientActorId, employeeActorId);
        }

        /// <summary>
        /// One of two overloads. This one forwards the status, service-event and specific OIDs as
        /// strings, and the next forwards a short treatmentPlanStatus instead. Both share the
        /// journal, patient, code, tooth, surface and treatment Guid arguments.
        /// </summary>
        public int AddJournalRowToSyncTable(int journalId, int pid, int opusCode, int toothNo, int surface, 
            Guid treatmentGuid, string statusId, string serviceEventOid, string specificOid)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.AddJournalRowToSyncTable(journalId, pid, opusCode, toothNo, surface, 
                treatmentGuid, statusId, serviceEventOid, specificOid);
        }

        public int AddJournalRowToSyncTable(int journalId, int pid, int opusCode, int toothNo, int surface,
            Guid treatmentGuid, short treatmentPlanStatus)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.AddJournalRowToSyncTable(journalId, pid, opusCode, toothNo, surface,
                treatmentGuid, treatmentPlanStatus);
        }

        public int UpdateJournalRowInSyncTable(int journalId, string statusId, string serviceEventOid, string specificOid)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.UpdateJournalRowInSyncTable(journalId, statusId, serviceEventOid, specificOid);
        }

        /// <summary>
        /// StalsaNixRowIsUpdatedFlag and StalsaNixRowIsDeletedFlag take a journal ID and a bool and
        /// return the modifier's int result. They mirror the health-scheme flag setters, which take
        /// healthID instead.
        /// </summary>
        public int StalsaNixRowIsUpdatedFlag(int journalId, bool isUpdated)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.StalsaNixRowIsUpdatedFlag(journalId, isUpdated);
        }

        public int UpdateJournalData(int journalId, int opusCode, int toothNo, int surface)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.UpdateJournalData(journalId, opusCode, toothNo, surface);
        }

        public int DeleteJournalRowFromEArchive(int journalId)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.DeleteJournalRowFromEArchive(journalId);
        }

        public int StalsaNixRowIsDeletedFlag(int journalId, bool isDeleted)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.StalsaNixRowIsDeletedFlag(journalId, isDeleted);
        }

        /// <summary>
        /// SetEntryOid is keyed by a status ID string, while SetSpecificOid below is keyed by a
        /// journal ID. Neither argument is checked before forwarding.
        /// </summary>
        public int SetEntryOid(string statusId, string entryOid)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.SetEntryOid(statusId, entryOid);
        }

        public int SetSpecificOid(int journalId, string specificOid)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.SetSpecificOid(journalId, specificOid);
        }

        public int ClearSyncDataForStatusId(string statusId)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.ClearSyncDataForStatusId(statusId);
        }

        /// <summary>
        /// Uses the same guard as GetUnsentHealthSchemes: a patientActorId of zero or below returns
        /// null. pendingStatusId and employeeLicenceId are forwarded unchecked.
        /// </summary>
        public DataSet GetUnsentJournalRows(int patientActorId, string pendingStatusId, int employeeLicenceId)
        {
            if (patientActorId <= 0)
            {
                return null;
            }

            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetUnsentJournalRows(patientActorId, pendingStatusId, employeeLicenceId);
        }

        /// <summary>
        /// The OID and status-ID lookups have no guard, so null or empty strings reach the fetcher
        /// as given.
        /// </summary>
        public DataSet GetRowsForEntryOid(string entryOid)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetRowsForEntryOid(entryOid);
        }

        public DataSet GetRowsForSpecificOid(string specificOid)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetRowsForSpecificOid(specificOid);
        }

        public DataSet GetRowsForStatusId(string statusId)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetRowsForStatusId(statusId);
        }

        public int DeleteHealthRowFromEArchive(int healthID)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.DeleteHealthRowFromEArchive(healthID);
        }

        public bool IsServiceEventEmpty(string serviceEventOid)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.IsServiceEventEmpty(serviceEventOid);
        }

        /// <summary>
        /// Returns the fetcher's nullable Guid as is, so callers must handle a null result.
        /// </summary>
        public Guid? GetTreatmentGuidForJournalID(int journalID)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetTreatmentGuidForJournalID(journalID);
        }

        public bool IsExecutedTreatmentPlanReadyForSync(Guid treatmentGuid)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.IsExecutedTreatmentPlanReadyForSync(treatmentGuid);
        }

        public int SetExecutedTreatmentPlanReadyForSync(Guid treatmentGuid)
        {
            _dbModifier.LoginInfo = Facade.Connection.LoginInfo;
            return _dbModifier.SetExecutedTreatmentPlanReadyForSync(treatmentGuid);
        }

        /// <summary>
        /// The caller's row array is handed over as it is, with no null or length check.
        /// </summary>
        public bool HasUnsetExamsForFullDentalStatus(DataRow[] unsentExams)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.HasUnsetExamsForFullDentalStatus(unsentExams);
        }

        public DataSet GetOpusCodesForInternalCode(string internalCode)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetOpusCodesForInternalCode(internalCode);
        }

        public DataSet GetExistingServiceEventsForPatientAndDate(int patientID, DateTime date)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetExistingServiceEventsForPatientAndDate(patientID, date);
        }

        /// <summary>
        /// The two Kela methods take their code strings unchecked. IsKelaCode returns the fetcher's
        /// bool, and GetKelaCodeFromInternalCode returns the fetcher's string for an internal code.
        /// </summary>
        public bool IsKelaCode(string code)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.IsKelaCode(code);
        }

        public string GetKelaCodeFromInternalCode(string code)
        {
            _dbFetcher.LoginInfo = Facade.Connection.LoginInfo;
            return _dbFetcher.GetKelaCodeFromInternalCode(code);
        }
    }
}
