using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using OPUS.UI.Dental.Properties;
using System.Collections;
using Infragistics.Win.UltraWinGrid;
using OPUS.Data;
using OPUS.Main;
using System.Drawing;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;
using System.ComponentModel;
using OPUS.WebService;
using OPUS.BusinessLogic.Controllers;
using System.Diagnostics;
using OPUS.Data.Dental;
using DataTable = System.Data.DataTable;
using Actor = OPUS.Data.Main.Actor;

namespace OPUS.UI.Dental
{
    // Members of frmTVR2008List moved unchanged out of its pieces, each with its first error.
    public partial class frmTVR2008List
    {
        // from FrmTVR2008List.6.cs: CS1061 'UISeTVR2008' does not contain a definition for 'RollBackTVR2008AndSetP100'
        private void mnuRollbackItem_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            try
            {
                var drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
                DataRowView[] drv2 = null;
                string sDagenKod = "Kontakta Opus support för dagens kod\nKOD:" + (OpusGlobal.Instance().ActiveBusiness.BLID * 6).ToString();
                double d = (OpusGlobal.Instance().ActiveBusiness.BLID * 6) * DateTime.Today.ToOADate();
                short state = Functions.NotDBNullShort(drv["FKResponse"]);
                if (state == 2 || state == 3) // extra säkerhet
                {
                    if (UserMessage.ShowQuestion("Vill du verkligen återföra den valda raden?") != DialogResult.Yes) return;
                }
                else
                {
                    string sNyttUpp = UserMessage.InputBox(this, "Dagen kod", sDagenKod, "", HorizontalAlignment.Left, 130);
                    if (sNyttUpp == "" || d != double.Parse(sNyttUpp))
                    {
                        UserMessage.ShowWarning("Fel kod angiven!");
                        return;
                    }
                }
                DataView dv = new DataView(_dsClaimMessage.Tables["SeClaimMessageTreatments"]);
                List<int> sctIDs = new List<int>();
                int seclaimmessageID = int.Parse(drv["SeClaimMessageID"].ToString());
                dv.RowFilter = "SeClaimMessage_ID = " + seclaimmessageID;
                for (int i = 0; i < dv.Count; i++) sctIDs.Add(int.Parse(dv[i]["Record_ID"].ToString()));

                if (_uiTVR2008Dental.RollBackTVR2008AndSetP100(seclaimmessageID, sctIDs))
                {
                    drv2 = new DataRowView[dv.Count];
                    for (int i = 0; i < dv.Count; i++) drv2[i] = dv[i];
                    for (int i = 0; i < dv.Count; i++)
                    {
                        drv2[i].Row.Delete();
                        drv2[i].Row.AcceptChanges();
                    }
                    drv.Row.Delete();
                    drv.Row.AcceptChanges();
                }
            }
            catch (Exception ex) { UserMessage.ShowError(ex.Message); }
        }
}
}
