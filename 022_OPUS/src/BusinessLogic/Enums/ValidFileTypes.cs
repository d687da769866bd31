/*
 * File extensions in lowercase without a dot, so a member's ToString() gives the extension text,
 * such as "jpg".
 */
namespace OPUS.BusinessLogic.Enums
{
    public enum ValidFileTypes
    {
        jpg,
        pdf,
        txt,
        doc,
        docx,
        ppt,
        pptx,
        xls,
        xlsx,
        dcm,
        png,
        bmp,
        rtf,
        odt,
        ods,
        odp,
        odg,
        gif
    }

}
