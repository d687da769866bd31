// Written from its reader: the start window of the program, which frmOPUS.HasModalWindow does not count among the modal
// windows that keep a pulled-out smart card from logging out. No file of the first commit shows it or gives it controls.
namespace OPUS.Main
{
    public class frmOpusStart : OPUS.UI.General.frmBase
    {
    }
}
