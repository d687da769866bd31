using System;

namespace OPUS.Main
{
    /// <summary>
    /// The patient's contact type as 007's classic screens compare it with PASIENT.ContactType (Journal.SettKnapper).
    /// No other code defines it; the numbers are those 007's Reseptutskrift tells by its branches on
    /// the same field (1 prints the person's name and identity number, 0 the company name).
    /// </summary>
    [Serializable]
    public enum ContactType
    {
        Company = 0,
        Private = 1,
        // 007's Journal prints a temporary contact's journal otherwise; no other code gives a value: the next free one.
        TempContact = 2
    }
}
