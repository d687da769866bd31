/*
 * Message categories implicitly numbered from 0, so inserting a name shifts every later value.
 */
namespace QuaroLin.NexoTypes
{
    public  enum MessageCategories
    {
        Payment,
        Reversal,
        EnableService,
        CardAcquisition,
        Login,
        Logout,
        Abort,
        Input,
        Display,
        Admin,
        TransactionStatus
    }
}
