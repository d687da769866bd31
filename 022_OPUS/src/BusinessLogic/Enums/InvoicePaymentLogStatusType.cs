// The members are those the code uses; the numbering follows first use. The outcome of one automatic payment reading as
// 007's frmAutoRead logs it (InvoicePaymentLog.StatusType): the file was not read, read with rejections (the reader's result
// 1), read (2), or there was nothing to fetch.
namespace OPUS.BusinessLogic.Enums
{
    public enum InvoicePaymentLogStatusType
    {
        Failed = 0,
        NotOK = 1,
        OK = 2,
        NothingToDo = 3
    }
}
