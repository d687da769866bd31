namespace OPUS.UI.General
{
    /// <summary>
    /// The stored tiny-format value under which PrintUI.PrintMiniAppmtCard does not print the mini appointment card, the
    /// print setting's TinyFormat.No.
    /// </summary>
    public static class OpusConst
    {
        public static class MiniTinyFormat
        {
            public const TinyFormat NoPrint = TinyFormat.No;
        }
    }
}
