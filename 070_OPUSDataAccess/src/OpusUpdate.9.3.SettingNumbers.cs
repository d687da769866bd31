// upgrade steps that write predefined Setting rows by SettingName numbers (ClosedActionItemsComment, UnderlyingHours, BMP_SMS_Reminder, BMP_SMS_Reminder_NO_Answer_Text) that stand nowhere and are not in the Setting seed under a telling name: they are not invented
using System;
using System.Text;
using System.Data;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        /// <summary>
        /// Nye innstillinger for e-Faktura og SMS Bli Min Pasient
        /// </summary>
        [OpusDB(1678, OpusAppVer.Opus62, 1678, OPUS.Main.OpusBuild.General)]
        public void Update1678()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingName.BMP_SMS_Reminder, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingName.BMP_SMS_Reminder_NO_Answer_Text, true);
        }

        /// <summary>
        /// OE: Endre standard verdien til 2. Underliggende timer.
        /// </summary>
        [OpusDB(1658, OpusAppVer.Opus62, 1658, OPUS.Main.OpusBuild.General)]
        public void Update1658()
        {
            // This writes the predefined default for UnderlyingHours from the predefined table.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingName.UnderlyingHours, true);
        }

        /// <summary>
        /// Oppdatering av BuildScriptTempalte.cs
        /// </summary>
        [OpusDB(1643, OpusAppVer.Opus62, 1643, OPUS.Main.OpusBuild.General)]
        public void Update1643()
        {
            // This writes the predefined row for this setting. It is not limited to databases
            // where the row is missing.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingName.ClosedActionItemsComment, true);
        }
    }
}
