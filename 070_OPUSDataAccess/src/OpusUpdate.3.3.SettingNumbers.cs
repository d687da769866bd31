// upgrade steps that write predefined rows by numbers of enums that stand nowhere (ItemCode, TreatmentCode, Setting): their values select seed rows and are not invented
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB( 1302, OpusAppVer.Opus60, 1302, OPUS.Main.OpusBuild.General)]
        public void Update1302()
        {
            // The same code is refreshed in both TreatmentCode and ItemCode.
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.ExtractionWithCementEmergency, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.ExtractionWithCementEmergency, true );
        }

        [OpusDB( 1292, OpusAppVer.Opus60, 1292, OPUS.Main.OpusBuild.General )]
        public void Update1292()
        {
            // Rows are deleted child tables first: price links, then booking and list links found
            // through Treatment, then Treatment itself. This order keeps any row that refers to
            // these treatment codes from blocking the delete.
            MSSQLDM.ExecuteSQL( "DELETE FROM lnkPriceTreatmentCode WHERE TreatmentCode_ID = 29340 OR TreatmentCode_ID = 29360" );
            MSSQLDM.ExecuteSQL( "DELETE FROM lnkBookingTreatment WHERE Treatment_GUID in(SELECT TreatmentGUID FROM Treatment WHERE TreatmentCode_ID = 29340 OR TreatmentCode_ID = 29360)" );
            MSSQLDM.ExecuteSQL( "DELETE FROM lnkTreatmentList WHERE Treatment_GUID in(SELECT TreatmentGUID FROM Treatment WHERE TreatmentCode_ID = 29340 OR TreatmentCode_ID = 29360)" );
            MSSQLDM.ExecuteSQL( "DELETE FROM Treatment WHERE TreatmentCode_ID = 29340 OR TreatmentCode_ID = 29360" );

            // The predefined entries are removed before the raw DELETE statements for the same
            // IDs. The DELETE statements then clear any row still left in the code tables.
            DM.DeletePreDefValue( "TreatmentCode", (int)TreatmentCode.ArmBandGrossTilbageDischarged );
            DM.DeletePreDefValue( "ItemCode", (int)ItemCode.ArmBandGrossTilbageDischarged );

            MSSQLDM.ExecuteSQL( "DELETE FROM TreatmentCode WHERE TreatmentCodeID = 29340" );
            MSSQLDM.ExecuteSQL( "DELETE FROM ItemCode WHERE ItemCodeID = 29340" );

            DM.DeletePreDefValue( "TreatmentCode", (int)TreatmentCode.UnitSlaskning );
            DM.DeletePreDefValue( "ItemCode", (int)ItemCode.UnitSlaskning );

            MSSQLDM.ExecuteSQL( "DELETE FROM TreatmentCode WHERE TreatmentCodeID = 29360" );
            MSSQLDM.ExecuteSQL( "DELETE FROM ItemCode WHERE ItemCodeID = 29360" );

            // Replacement and related codes are refreshed only after the old ones are gone.
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.ArmBandGrossVoksen, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.ArmBandGrossVoksen, true );

            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.FastnotOgRemnotContention, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.FastnotOgRemnotContention, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.FastnotOgRemnotOlderDenContention, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.FastnotOgRemnotOlderDenContention, true );
        }

        [OpusDB( 1291, OpusAppVer.Opus60, 1291, OPUS.Main.OpusBuild.General )]
        public void Update1291()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PlannerLargePlanner, true );
        }

        [OpusDB(1271, OpusAppVer.Opus60, 1271, OPUS.Main.OpusBuild.General)]
        public void Update1271()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PlannerTurnSMSReminderOnOff, true );
        }

        [OpusDB(1261, OpusAppVer.Opus60, 1261, OPUS.Main.OpusBuild.General)]
        public void Update1261()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PlanerTextSendSEJourOK, true );
        }

        [OpusDB( 1258, OpusAppVer.Opus60, 1258, OPUS.Main.OpusBuild.General )]
        public void Update1258()
        {
            // Each code is refreshed in both ItemCode and TreatmentCode, in pairs with the same
            // enum name.
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.ProfylaxeLessThan30Minutes_54, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.ProfylaxeLessThan30Minutes_54, true );
            
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.ProfylaxeMoreThan30Minutes_62, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.ProfylaxeMoreThan30Minutes_62, true );
        }
    }
}
