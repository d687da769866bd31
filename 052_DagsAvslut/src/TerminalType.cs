namespace DagsAvslut
{
    /// <summary>
    /// The terminal the reconciliation runs on. The values are the indexes of frmSettings'
    /// terminal list (Nets, Belrirex, Verifone, Worldline), which is what Settings.TerminalType
    /// stores; None (-1) means that no terminal has been chosen yet.
    /// </summary>
    public enum TerminalType
    {
        None = -1,
        Nets = 0,
        Belrirex = 1,
        Verifone = 2,
        Worldline = 3
    }
}
