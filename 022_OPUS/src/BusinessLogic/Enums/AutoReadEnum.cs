// The members are those the code uses; the numbering follows first use. The kinds of automatic payment reading: 007's
// frmAutoRead reads a file from disk for 0 and fetches the files of a payment service for 1 Credicare, 2 Svea Finans,
// 3 Payzmart, 4 PayEx, 5 Rivr (its _autoReadType tests those numbers); InvoicePaymentLog.SystemType stores it. 056's
// Elderix function "ReadFile" names the file reading AutoReaderReadFile.
namespace OPUS.BusinessLogic.Enums
{
    public enum AutoReadEnum
    {
        None = 0,
        AutoReaderReadFile = 0,
        Credicare = 1,
        SveaFinans = 2,
        PayZmart = 3,
        PayEx = 4,
        Rivr = 5
    }
}
