// Update2019 writes predefined TreatmentCode rows by StaticData.TreatmentCode numbers (Erstatningssak_u_fritak, Rußfilter, Foskamon, Uføretrygd_IUP, uUro_IUP) that stand nowhere and are not in the TreatmentCode seed
using System;
using OPUS.BusinessLogic;
using OPUS.General;
using OPUS.Main;
using System.Text;
using System.Windows.Forms;
using Microsoft.SqlServer.Management.Smo;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(2019, OpusAppVer.Opus70, 2019, OPUS.Main.OpusBuild.General)]
        public void Update2019()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.Erstatningssak_u_fritak, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.Rußfilter, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.Foskamon, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.Uføretrygd_IUP, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.uUro_IUP, true);
        }
    }
}
