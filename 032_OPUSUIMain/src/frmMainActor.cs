// frmBusiness, frmEmployee, frmEnterprise, frmGuardian and frmCustomerBase derive from frmMainActor,
// and MainActorUI opens one (new frmMainActor(), reading txtPostalCode, opusSSN, cboSex, buttonPanel1, txtCompanyName). All they
// use is the actor card frmMainActorBase (whose UI, MainActorBaseUI, opens frmMainActorBase itself).
namespace OPUS.UI.Main
{
    public class frmMainActor : frmMainActorBase
    {
    }
}
