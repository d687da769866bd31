// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.General
{
    public enum Severity
    {
        GetDescriptio = 1,
        Verbose = 2,
        Info = 3,
        Warning = 4,
        Error = 5
    }
}
