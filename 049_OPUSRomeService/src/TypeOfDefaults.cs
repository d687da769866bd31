// 007's BetAvt (the payment plan) shows the personal-number choice in a central
// invoicing edition, objNet.Utg1 = OPUS.Defaults.TypeOfDefaults.opFakturaSentrert. No file gives that edition a code
// (Application.Utg1 gives 0-10): new, the next free code.
namespace OPUS.Defaults
{
    public enum TypeOfDefaults
    {
        opFakturaSentrert = 11
    }
}
