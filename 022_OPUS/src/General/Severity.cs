// The members are those the code uses; the numbering follows first use.
namespace OPUS.General
{
    public enum Severity
    {
        Verbose = 1,
        Info = 2,
        Warning = 3,
        Error = 4,
        // Names that 067's ErrorHandler and frmBase use: None is no severity (new, 0); Information is Info under the
        // name the UI reads.
        None = 0,
        Information = Info
    }
}
