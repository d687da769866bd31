namespace OPUS.UI.General
{
    /// <summary>
    /// Written from its caller (PrintUI.PrintMiniAppmtCard): the stored tiny-format value under which the mini
    /// appointment card is not printed, the print setting's TinyFormat.No.
    /// </summary>
    public static class OpusConst
    {
        public static class MiniTinyFormat
        {
            public const TinyFormat NoPrint = TinyFormat.No;
        }
    }
}
