// The start window of the program, which frmOPUS.HasModalWindow does not count among the modal windows that keep a
// pulled-out smart card from logging out. No file shows it or gives it controls.
namespace OPUS.Main
{
    public class frmOpusStart : OPUS.UI.General.frmBase
    {
    }
}
