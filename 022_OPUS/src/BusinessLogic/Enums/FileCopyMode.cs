// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum FileCopyMode
    {
        CLIPBOARD = 1,
        FILE_BROWSER_DIALOG = 2,
        // 007's Journal: its copies go to the clipboard (its AllFilesCopied handler tells the count, which FileController
        // raises in clipboard mode only), each audited with the file's journal row (FileCopied).
        WithRelationship = CLIPBOARD
    }
}
