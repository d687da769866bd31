// Left out (see OPUS.BusinessLogic.csproj): the IClassicService members whose implementations in 007's Service are
// left out with them (Service.Forms.vb): they open forms and reports of 007 that are not in the
// build yet, or need what stands nowhere (the Balanse window, SnomedCTStat, ...); see 007's project file.
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    public partial interface IClassicService
    {
        bool RollBackTVR2008(long recordID, long seClaimMessageID, int RID, int insuranceSystem, bool sendReverseClaim);
    }
}
