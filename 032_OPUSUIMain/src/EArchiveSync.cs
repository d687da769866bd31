// The e-archive sync's timer, error item and work result, used by EArchiveFunctions, 056 frmOPUS's patient open/change
// syncs and 018's health-scheme sync.
using System.Timers;
using OPUS.BusinessLogic.Enums.Finland;
using Rallavik.EPrescription.Finnish;

namespace OPUS.UI.Main
{
    /// <summary>
    /// The periodic e-archive sync: every given number of seconds the handler runs on a timer thread, until stopped.
    /// </summary>
    public class EArchiveSyncTimer
    {
        private readonly Timer _timer;

        public EArchiveSyncTimer(int seconds, ElapsedEventHandler handler)
        {
            _timer = new Timer(seconds * 1000.0);
            _timer.AutoReset = true;
            _timer.Elapsed += handler;
        }

        public void Start()
        {
            _timer.Start();
        }

        public void Stop()
        {
            _timer.Stop();
        }
    }

    /// <summary>
    /// One error of a sync: the operation of the journal row, the eRA's error (type, code, message) and the text shown.
    /// </summary>
    public class EArchiveErrorItem
    {
        public EArchiveErrorItem(OperationType operation)
        {
            Operation = operation;
        }

        public OperationType Operation { get; private set; }
        public ErrorType ErrorType { get; set; }
        public int ErrorCode { get; set; }
        public string ErrorMessage { get; set; }
        public string Message { get; set; }

        public void CopyFrom(ErrorDetails details)
        {
            if (details == null)
                return;
            ErrorType = details.ErrorType;
            ErrorCode = details.ErrorCode;
            ErrorMessage = details.Message;
        }
    }

    /// <summary>
    /// What a sync hands back in DoWorkEventArgs.Result: whether it ran (HasResult) and succeeded (Result), whether the
    /// eRA session was closed, and whether the user chose to log in or unlock first, so that the patient or view stays.
    /// </summary>
    public class EArchiveWorkResult
    {
        public bool HasResult { get; set; }
        public bool Result { get; set; }
        public bool EraSessionWasKilled { get; set; }
        public bool DoNotChangeActorOrView { get; set; }

        /// <summary>The next sync of the same open or change runs only on a session that is neither closed nor waiting for the user.</summary>
        public bool OkToContinueSync()
        {
            return !EraSessionWasKilled && !DoNotChangeActorOrView;
        }
    }
}

namespace OPUS.UI.Main
{
    /// <summary>
    /// The caries grade a caries row (code 10000) holds in CodeX: 1-5 the depth (the journal's caries menu D1-D5),
    /// 6 secondary caries (008's RecordGraphicsPanel caries menu).
    /// </summary>
    public enum CariesCodeX
    {
        CariesSuspect = 1,
        CariesEnamelDentine = 2,
        CariesEnamelDentineAffected = 3,
        CariesToMantle = 4,
        CariesToPulp = 5,
        CariesSecondary = 6
    }

    /// <summary>
    /// The kinds of Kela code that the e-archive does not take as a structured treatment, by the code itself.
    /// </summary>
    public static class EArchiveCodeHelper
    {
        /// <summary>A laboratory (or X-ray) code: its third character is a digit, WX and R5 codes aside (007 modFinsk.IsXrayLabb).</summary>
        public static bool IsLaboratoryCode(string code)
        {
            string c = (code ?? "").Trim().ToUpper();
            return c.Length >= 3 && char.IsDigit(c[2]) && !c.StartsWith("WX") && !c.StartsWith("R5");
        }

        /// <summary>A specialist dental technician's code: 7P or 8P (007 frmJrLinje's prosthetic groups, modFinsk's rates).</summary>
        public static bool IsTechnicianCode(string code)
        {
            string c = (code ?? "").Trim().ToUpper();
            return c.StartsWith("7P") || c.StartsWith("8P");
        }

        /// <summary>A filling: the restorative procedure codes SFA.. of the oral procedure classification.</summary>
        public static bool IsFillingCode(string code)
        {
            return (code ?? "").Trim().ToUpper().StartsWith("SFA");
        }

        /// <summary>
        /// A code of an older tariff: not of the oral procedure classification's form that the archive takes as a
        /// treatment code (three letters and two digits, as SAA01); such a row is sent as text.
        /// </summary>
        public static bool IsExpiredCode(string code)
        {
            return !System.Text.RegularExpressions.Regex.IsMatch((code ?? "").Trim().ToUpper(), "^[A-Z]{3}[0-9]{2}$");
        }
    }
}
