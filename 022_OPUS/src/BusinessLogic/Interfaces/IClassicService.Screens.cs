// The IClassicService members whose implementations in 007's Service open screens that build now (moved out of
// IClassicService.Forms.cs as their forms came in: the payment screen InngGiro2 and the prescription form Reseptutskrift;
// the others after a re-check of 007's left-out Service pieces, s4-sweep7).
namespace OPUS.BusinessLogic.Interfaces
{
    public partial interface IClassicService
    {
        System.Windows.Forms.Form GetPaymentForm(ref OPUS.BusinessLogic.Entities.PayTerminal oPT, string elderixFunction, System.Collections.Generic.List<int> v8Ids, string elderixParameter);
        System.Windows.Forms.Form GetPrescriptionForm();
        bool GetUsingOfSIEXML();
        void IniCAT();
        string IniImagingSoftware();
        void DeleteRowFromRecord();
        void OpenDentool();
        string GetDenToolPath();
        string GetCTaktPath();
        void PrintIA052210();
        bool StartDentiGroup(int handle);
    }
}
