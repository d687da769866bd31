// Stands in for the OLE_COLOR decoding of COM (OleTranslateColor): a value with the high bit set names a
// system colour by its index, any other is 0x00BBGGRR. Mono's ColorTranslator.FromOle reads only the latter.
using System.Drawing;

namespace AxHosting
{
    public static class OleColor
    {
        private static readonly Color[] SystemColorsByIndex =
        {
            SystemColors.ScrollBar, SystemColors.Desktop, SystemColors.ActiveCaption, SystemColors.InactiveCaption,
            SystemColors.Menu, SystemColors.Window, SystemColors.WindowFrame, SystemColors.MenuText,
            SystemColors.WindowText, SystemColors.ActiveCaptionText, SystemColors.ActiveBorder, SystemColors.InactiveBorder,
            SystemColors.AppWorkspace, SystemColors.Highlight, SystemColors.HighlightText, SystemColors.Control,
            SystemColors.ControlDark, SystemColors.GrayText, SystemColors.ControlText, SystemColors.InactiveCaptionText,
            SystemColors.ControlLightLight, SystemColors.ControlDarkDark, SystemColors.ControlLight, SystemColors.InfoText,
            SystemColors.Info
        };

        public static Color ToColor(int oleColor)
        {
            if ((oleColor & unchecked((int)0x80000000)) != 0)
            {
                int index = oleColor & 0xFF;
                return index < SystemColorsByIndex.Length ? SystemColorsByIndex[index] : SystemColors.Control;
            }
            return Color.FromArgb(oleColor & 0xFF, (oleColor >> 8) & 0xFF, (oleColor >> 16) & 0xFF);
        }
    }
}
