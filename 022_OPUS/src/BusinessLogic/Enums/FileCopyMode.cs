// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum FileCopyMode
    {
        CLIPBOARD = 1,
        FILE_BROWSER_DIALOG = 2,
        // 007's Journal (s8): copied with the file's relation to the journal row; the next free value.
        WithRelationship = 3
    }
}
