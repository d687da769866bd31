/*
 * Turns one treatment DataRow into a SjukraTreatment for the Sjukra calls. It copies and converts
 * columns, formats the patient and dentist numbers, derives the tooth number, surface string,
 * count and restored flag, and sets the percentage from the category through
 * GetCompensationPercentage. Columns are unboxed with direct casts, so each one must hold exactly
 * the expected type (int, double, short, bool or DateTime), or an InvalidCastException is thrown.
 */
using System;
using System.Data;
using OPUS.Main;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Adapters;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.Sjukra;
using OPUS.BusinessLogic.Migrated.OPUS.General;
namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra {
    public static class SjukraTreatmentFactory {
        #region Exports
        #endregion
        #region PRIVATE CONSTANTS
        private const char PaddingZero = '0';
        #endregion
        #region Public Methods
        /// <summary>
        /// Amounts and prices are truncated from double to int, so 1234.9 becomes 1234, and a null
        /// amount or reference price becomes 0. superfluousSuffix is used only for rows with code
        /// 29860.
        /// </summary>
        public static SjukraTreatment CreateTreatmentInstance(DataRow treatmentRow, string superfluousSuffix) {
            string dentistTreatmentCode = DentistTreatmentCode(treatmentRow);
            SjukraTreatment sjukraTreatment = new SjukraTreatment();
            sjukraTreatment.RecordId = (int)treatmentRow["RecordId"];
            sjukraTreatment.PatientSsn = IcelandicSsnAdapter.CreateFormattedSsn(treatmentRow["PatientSsn"].ToString());
            sjukraTreatment.SjukraTreatmentCode = dentistTreatmentCode;
            if (treatmentRow["RequestedCompensation"] == DBNull.Value)
                sjukraTreatment.RequestedCompensation = 0;
            else
                sjukraTreatment.RequestedCompensation = (int)((double)treatmentRow["RequestedCompensation"]);

            if (treatmentRow["SjukraReferencePrice"] == DBNull.Value)
                sjukraTreatment.SjukraReferencePrice = 0;
            else
                sjukraTreatment.SjukraReferencePrice = (int)((double)treatmentRow["SjukraReferencePrice"]);

            // A null PatientClass leaves both category and percentage unset. Otherwise the short
            // is cast straight to PatientClassIs, so a value with no listed member gets 0 percent
            // from the default branch.
            sjukraTreatment.CompensationCategory = treatmentRow["PatientClass"] == DBNull.Value ? null : (PatientClassIs)((short)treatmentRow["PatientClass"]);
            if (sjukraTreatment.CompensationCategory != null) {
                sjukraTreatment.CompensationPercentage = GetCompensationPercentage(ref sjukraTreatment);
            }

            sjukraTreatment.TotalTreatmentPrice = (int)((double)treatmentRow["TreatmentPrice"]);
            sjukraTreatment.TreatmentDate = (DateTime)treatmentRow["TreatmentDate"];
            sjukraTreatment.DentistSsn = IcelandicSsnAdapter.CreateFormattedSsn(treatmentRow["TreaterSsn"].ToString());
            sjukraTreatment.DentistTreatmentCode = treatmentRow["InternalCode"].ToString();

            // The number is formatted to two digits, so 5 becomes "05". When ToothNumber is null,
            // the Jaw column is tried the same way.
            sjukraTreatment.ToothNumber = DBNull.Value != treatmentRow["ToothNumber"] ? ((short)treatmentRow["ToothNumber"]).ToString("D2") : null;

            if (sjukraTreatment.ToothNumber == null) {
                sjukraTreatment.ToothNumber = DBNull.Value != treatmentRow["Jaw"] ? ((short)treatmentRow["Jaw"]).ToString("D2") : null;
            }
            else {
                // For code 29860 only the first digit is kept and the suffix is appended, so "36"
                // with suffix "X" becomes "3X". Such a value no longer parses as a number, so the
                // non-root branch below computes no surface for it.
                if ((short)treatmentRow["Kode"] == 29860) {
                    sjukraTreatment.ToothNumber = sjukraTreatment.ToothNumber.Substring(0, 1) + superfluousSuffix;
                }
            }

            sjukraTreatment.ToothSurfaces[0] = (bool)treatmentRow["ToothSurface1"];
            sjukraTreatment.ToothSurfaces[1] = (bool)treatmentRow["ToothSurface2"];
            sjukraTreatment.ToothSurfaces[2] = (bool)treatmentRow["ToothSurface3"];
            sjukraTreatment.ToothSurfaces[3] = (bool)treatmentRow["ToothSurface4"];
            sjukraTreatment.ToothSurfaces[4] = (bool)treatmentRow["ToothSurface5"];

            if (treatmentRow["Surface"] != DBNull.Value)
            {
                // A Surface value above 1023 marks a root surface, and the same raw value is later
                // passed to GetSurfaceString.
                if ((int)treatmentRow["Surface"] > 1023)
                {
                    sjukraTreatment.RootSurface = true;
                }
            }

            // Count defaults to 1 when CodeX is null, and a count of 0 or code 28000 also forces
            // 1.
            sjukraTreatment.Count = (DBNull.Value != treatmentRow["CodeX"]) ? (short)treatmentRow["CodeX"] : 1;

            if (sjukraTreatment.Count == 0 || (treatmentRow["Kode"] != DBNull.Value && (short)treatmentRow["Kode"] == 28000))
                sjukraTreatment.Count = 1;

            if (null != sjukraTreatment.ToothNumber) {
                if (sjukraTreatment.RootSurface) {
                    // This reads the raw ToothNumber column; if the number came from Jaw instead,
                    // the raw Jaw column is used.
                    sjukraTreatment.ToothSurface = ToothSurfaceAdapter.GetSurfaceString((int)treatmentRow["Surface"], DBNull.Value != treatmentRow["ToothNumber"] ? (short)treatmentRow["ToothNumber"] : (short)treatmentRow["Jaw"]).ToUpper().Replace(":", "");
                }
                else {
                    // TryParse guards the conversion; a tooth number that is not numeric leaves
                    // ToothSurface unset.
                    short toothID = 0;
                    if (Int16.TryParse(sjukraTreatment.ToothNumber, out toothID)) {
                        sjukraTreatment.ToothSurface = ToothSurfaceAdapter.GetToothSurfaceISO3950(
                            Int16.Parse(sjukraTreatment.ToothNumber),
                            sjukraTreatment.ToothSurfaces[0],
                            sjukraTreatment.ToothSurfaces[1],
                            sjukraTreatment.ToothSurfaces[2],
                            sjukraTreatment.ToothSurfaces[3],
                            sjukraTreatment.ToothSurfaces[4],
                            0);
                    }
                }
            }
            // The treatment counts as restored when either JrOrg_ID or JrRestored_ID holds a
            // value.
            if (treatmentRow["JrOrg_ID"] == DBNull.Value && treatmentRow["JrRestored_ID"] == DBNull.Value) {
                sjukraTreatment.Restored = false;
            }
            else {
                sjukraTreatment.Restored = true;
            }

            return sjukraTreatment;
        }

        /// <summary>
        /// Pads the code to three characters with zeros, so "11" becomes "011". Longer codes are
        /// kept whole, and a null column gives null.
        /// </summary>
        private static string DentistTreatmentCode(DataRow treatmentRow) {
            return DBNull.Value != treatmentRow["TreatmentCode"] ? treatmentRow["TreatmentCode"].ToString().PadLeft(3, PaddingZero) : null;
        }
        #endregion

        #region PRIVATE HELPER METHODS
        /// <summary>
        /// Maps each listed category to its percentage: BARN gives 75 and SUMS6 gives 100. A null
        /// category or an unlisted member gives 0. The ref parameter is only read, never
        /// reassigned.
        /// </summary>
        public static int GetCompensationPercentage(ref SjukraTreatment treatment) {
            if (treatment.CompensationCategory != null) {
                switch (treatment.CompensationCategory.Value) {
                    case PatientClassIs.EALM: return 0;
                    case PatientClassIs.BARN: return 75;
                    case PatientClassIs.BAUM: return 90;
                    case PatientClassIs.SAMB: return 90;
                    case PatientClassIs.SAMU: return 100;
                    case PatientClassIs.ORLI: return 50;
                    case PatientClassIs.ELLI: return 50;
                    case PatientClassIs.ORTE: return 75;
                    case PatientClassIs.ELTE: return 75;
                    case PatientClassIs.OSTO: return 100;
                    case PatientClassIs.ESTO: return 100;
                    case PatientClassIs.SUMS6: return 100;//paid 100%
                    case PatientClassIs.SUMS9: return 80;//paid 80%
                    case PatientClassIs.SUMS12: return 80;//paid 80%
                    case PatientClassIs.ORSU: return 80;
                    case PatientClassIs.ELSU: return 80;
                    default: return 0;
                }
            }
            return 0;
        }
        #endregion
    }
}
