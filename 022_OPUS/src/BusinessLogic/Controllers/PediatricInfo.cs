/*
 * Holds one pediatric listing record for a patient and derives display texts and a checked flag
 * from its codes, dates and active flag. Most properties just read and write their backing fields.
 * The computed ones use PediatricController for the wording of the not-listed and changed codes.
 * Reading NotListedCodeAsString has a side effect: with no not-listed code and neither date set,
 * it clears ChangedCode. That changes what ChangedCode, ChangedCodeAsString and DisplayInfo return
 * afterwards.
 */
using System;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.EventArg;
using OPUS.DataAccess.Main;
using OPUS.Main;
using OPUS.Data.Main;

namespace OPUS.BusinessLogic.Controllers
{
    public class PediatricInfo
    {
        private int _PediatricID;
        private bool? _Active;
        private int? _UserID;
        private int? _BusinessID;
        private int _PatientID;
        private DateTime? _StartDate;
        private DateTime? _EndDate;
        private DateTime? _RegDate;
        private bool? _IsInCatchmentArea;
        private NotListedCode? _NotListedCode;
        private bool? _ExaminedThisYear;
        private bool? _notListedCodeChecked;
        private string _UpdatedBy = "";
        private ChangedCode? _changedCode;

        public PediatricInfo()
        {
        }

        /// <summary>
        /// Arguments are positional and their order differs from the field order: businessID comes
        /// before userID, and patientID comes near the end.
        /// </summary>
        public PediatricInfo(int pediatricID, bool? active, DateTime? startDate, DateTime? endDate, DateTime? regDate,
            bool? isinCatchmentArea, NotListedCode? notListedCode, bool? examinedThisYear, int? businessID, int? userID,
            int patientID, string updatedBy, ChangedCode? changedCode)
        {
            _PediatricID = pediatricID;
            _Active = active;
            _StartDate = startDate;
            _EndDate = endDate;
            _RegDate = regDate;
            _IsInCatchmentArea = isinCatchmentArea;
            _NotListedCode = notListedCode;
            _BusinessID = businessID;
            _UserID = userID;
            _PatientID = patientID;
            _ExaminedThisYear = examinedThisYear;
            _UpdatedBy = updatedBy;
            _changedCode = changedCode;
        }

        public int PediatricID
        {
            get
            {
                return _PediatricID;
            }
            set
            {
                _PediatricID = value;
            }
        }

        public bool? Active
        {
            get
            {
                return _Active;
            }
            set
            {
                _Active = value;
            }
        }

        public int? UserID
        {
            get
            {
                return _UserID;
            }
            set
            {
                _UserID = value;
            }
        }

        public int? BusinessID
        {
            get
            {
                return _BusinessID;
            }
            set
            {
                _BusinessID = value;
            }
        }

        public int PatientID
        {
            get
            {
                return _PatientID;
            }
            set
            {
                _PatientID = value;
            }
        }

        public DateTime? StartDate
        {
            get
            {
                return _StartDate;
            }
            set
            {
                _StartDate = value;
            }
        }

        public DateTime? EndDate
        {
            get
            {
                return _EndDate;
            }
            set
            {
                _EndDate = value;
            }
        }

        public DateTime? RegDate
        {
            get
            {
                return _RegDate;
            }
            set
            {
                _RegDate = value;
            }
        }

        public bool? IsInCatchmentArea
        {
            get
            {
                return _IsInCatchmentArea;
            }
            set
            {
                _IsInCatchmentArea = value;
            }
        }

        public NotListedCode? NotListedCode
        {
            get
            {
                return _NotListedCode;
            }
            set
            {
                _NotListedCode = value;
            }
        }

        public string NotListedCodeAsString
        {
            get
            {
                // With a not-listed code, the text comes from GetNotListedString; otherwise it
                // comes from the changed code. Either way a fixed "Status:" label is put in front.
                string changedOrNotListedCode = "";
                if (_NotListedCode == null)
                {
                    // With both dates missing, the changed code is removed from the object itself,
                    // not just from this text, before the text is formatted.
                    if (_StartDate == null && _EndDate == null)
                    {
                        _changedCode = null;
                    }
                    changedOrNotListedCode = PediatricController.GetChangedCodeString(_changedCode);
                }
                else
                    changedOrNotListedCode = PediatricController.GetNotListedString(_NotListedCode, null, false);

                return String.Format("Status: {0}", changedOrNotListedCode);
            }
        }

        public bool? NotListedCodeChecked
        {
            // Computed on every read. Trace: ValidElectiveDentist gives true. No not-listed code
            // but a changed code and at least one date gives true. NotShownSeveralCalls or
            // OtherReason gives true with a start date, false with only an end date, and null with
            // neither. No not-listed code otherwise gives null, and any other not-listed code
            // gives false.
            get
            {
                if (_NotListedCode != null && _NotListedCode == Enums.NotListedCode.ValidElectiveDentist)
                    return true;
                else if(_NotListedCode == null && _changedCode != null && (_StartDate != null || _EndDate != null))
                    return true;
                else if(_NotListedCode != null && 
                    (_NotListedCode == Enums.NotListedCode.NotShownSeveralCalls || _NotListedCode == Enums.NotListedCode.OtherReason))
                {
                    if (_StartDate != null && _EndDate != null)
                        return true;
                    else if (_StartDate != null)
                        return true;
                    else if (_EndDate != null)
                        return false;
                    else
                        return null;
                }
                else if (_NotListedCode == null)
                    return null;
                else
                    return false;
            }
            set
            {
                _notListedCodeChecked = value;
            }
        }

        public bool? ExaminedThisYear
        {
            get
            {
                return _ExaminedThisYear;
            }
            set
            {
                _ExaminedThisYear = value;
            }
        }

        public string DisplayInfo
        {
            get
            {
                string start = "";
                string end = "";
                string status = "";
                string message = "{0} - {1} {2}";

                // Both dates null returns "Aktuell" before any code is checked.
                if (this.StartDate == null && this.EndDate == null)
                {
                    return "Aktuell";
                }
                else if (this.NotListedCode != null)
                {
                    // A not-listed code with an end date uses the "Avlistad" format, with the end
                    // date in the first slot.
                    if (this.EndDate != null)
                    {
                        message = "Avlistad {0} {1} {2}";
                        start = this.EndDate.Value.ToShortDateString();
                        end = "";
                    }
                }

                // A changed code with a start date overrides any format chosen above with the
                // "Listad" format, holding the start date and, if present, the end date. Example:
                // a changed code with only a start date and Active true gives the "Listad" text
                // with that date, an empty end and "(Aktuell)".
                if (this.ChangedCode != null)
                {
                    if (this.StartDate != null)
                    {
                        message = "Listad {0} - {1} {2}";
                        start = this.StartDate.Value.ToShortDateString();
                        if (this.EndDate != null)
                            end = this.EndDate.Value.ToShortDateString();
                    }
                }

                // With neither code set the result is empty, even when dates exist.
                if (this.NotListedCode == null && this.ChangedCode == null)
                    return "";

                // The suffix is added only when Active is true; false and null both leave it
                // empty.
                if (_Active != null)
                {
                    if (this.Active.Value == true)
                        status = "(Aktuell)";
                }

                return String.Format(message, start, end, status);
            }
        }

        /// <summary>
        /// Read-only; it is set only through the full constructor and stays empty with the
        /// parameterless one.
        /// </summary>
        public string UpdatedBy
        {
            get
            {
                return _UpdatedBy;
            }
        }

        public ChangedCode? ChangedCode
        {
            get
            {
                return _changedCode;
            }
            set
            {
                _changedCode = value;
            }
        }

        public string ChangedCodeAsString
        {
            get
            {
                // Puts the upper-cased changed-code text on the line under a fixed label. It reads
                // ChangedCode, so an earlier NotListedCodeAsString read may already have cleared
                // it.
                return String.Format("Listad status:\n{0}", PediatricController.GetChangedCodeString(this.ChangedCode).ToUpper());
            }
        }
    }
}
