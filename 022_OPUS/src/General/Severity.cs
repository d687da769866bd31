// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.General
{
    public enum Severity
    {
        Verbose = 1,
        Info = 2,
        Warning = 3,
        Error = 4
    }
}
