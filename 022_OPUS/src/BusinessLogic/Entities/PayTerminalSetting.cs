// For PayTerminalController: the settings of the pay terminal linked to a business on this computer
// (PayTerminalPhysical/PayTerminalLogical rows).
using static OPUS.BusinessLogic.Entities.PayTerminalBase;

namespace OPUS.BusinessLogic.Entities
{
    public class PayTerminalSetting
    {
        public string TerminalIP { get; set; }
        public string TerminalName { get; set; }
        public PayTerminalTypes TerminalType { get; set; }
        public TIDMode Mode { get; set; }
        public string Brand { get; set; }
        public string Model { get; set; }
        public int ComputerID { get; set; }
        public bool ManualPayment { get; set; }
        public string MerchantNo { get; set; }
        public int LogicalID { get; set; }
    }
}
