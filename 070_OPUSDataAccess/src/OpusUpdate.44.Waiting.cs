// steps of OpusUpdate.44 that wait: Update2285 runs SupplyInformation.Supply special functions (stand nowhere); the others write predefined Setting rows by Setting numbers that stand nowhere (not invented)
using System;
using System.Collections;
using System.Data.SqlClient;
using System.Text;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer.Management.Common;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using System.Data.OleDb;

namespace OPUS.DataAccess
{
        internal partial class OpusUpdate
    {
            [OpusDB((short)2398, OpusAppVer.Opus71, (short)2398, OPUS.Main.OpusBuild.General)]
            public void Update2398()
            {
                //#15754
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.SMSHoursBeforeAppointment, true);
                // UpdateExistingColumn is called with no existence check on this column.
                UpdateExistingColumn("SMSText", "SendHoursBeforeAppmt");
                if (!DM.ObjectExist(ObjectType.Column, "SMSText", "Url"))
                {
                    DM.CreateField("SMSText", "Url");
                }
            }

            [OpusDB((short)2388, OpusAppVer.Opus71, (short)2388, OPUS.Main.OpusBuild.General)]
            public void Update2388()
            {
                // US #14635
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.UseBudgetedHourlyRevenueForPlanTime, true);
                if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "BudgetedHourlyRevenue"))
                {
                    DM.CreateField("EmployeeActor", "BudgetedHourlyRevenue");
                }

                DM.CreateView("EmployeeSimple");
                DM.CreateView("Employee");
                DM.CreateSP("InsertEmployee");
                DM.CreateSP("UpdateEmployee");
                DM.CreateSP("SelectEmployeeList");
                DM.CreateSP("SelectEmployeeByID");
            }

            [OpusDB((short)2352, OpusAppVer.Opus71, (short)2352, OPUS.Main.OpusBuild.General)]
            public void Update2352()
            {
                // US #14315
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.SaveFullDataForEClaim, true);
            }

            [OpusDB((short)2300, OpusAppVer.Opus71, (short)2300, OPUS.Main.OpusBuild.General)]
            public void Update2300()
            {
                // US 10975: new split preddefval
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PermissionToSeeMigratedData, true);
            }

            [OpusDB((short)2285, OpusAppVer.Opus71, (short)2285, OPUS.Main.OpusBuild.General)]
            public void Update2285()
            {
                if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "repetisjoner_pa"))
                {
                    DM.CreateField("InsuranceRatesNo", "repetisjoner_pa");
                }
                // The Supply helper is given the database culture and login of the current
                // connection, so the special functions below act on this same database.
                SupplyInformation.Supply objSupply = new SupplyInformation.Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
                // Social insurance offices are updated first, then the treatment form data. Keep
                // this order unless the two routines are known to be independent.
                objSupply.SpecialFunctionUpdateSocialInsuranceOffices();

                objSupply.SpecialFunctionUpdateNoBehForm();

                // Fix(es) of changes.
                MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{9939F20E-0027-4386-921F-AB46BAA391E1}' Where Insurance_Guid='{1F458CAB-45FD-4BFA-B90A-1C722ACB1F20}'");
            }
    }
}
