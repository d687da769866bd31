// steps of OpusUpdate.8.3 that wait for what stands nowhere: Supply.SpecialFunctionUpdateSocialInsurance, eSettings, eSpecialFunctionUpdateOption.AllOptions (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
  internal partial class OpusUpdate
    {
    [OpusDB((short)1635, OpusAppVer.Opus62, (short)1635, OpusBuild.None)]
    public void Update1635()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.SyncDBRequirePW, true);  
    }

    [OpusDB((short)1629, OpusAppVer.Opus62, (short)1629, OpusBuild.None)]
    public void Update1629()
    {
      // These are the same three settings registered in step 1628, called again.
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserMandatoryChangePasswordDays, true);
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserMinLengthPassword, true);
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserCheckRuleAgainstLastUsedPasswords, true);
    }

    [OpusDB((short)1628, OpusAppVer.Opus62, (short)1628, OpusBuild.None)]
    public void Update1628()
    {
      if(!DM.ObjectExist(ObjectType.Column, "ExternalUser", "PasswordExpires"))
        DM.CreateField("ExternalUser", "PasswordExpires");
      
      if(!DM.ObjectExist(ObjectType.Column, "User", "ForceUpdatePassword"))
        DM.CreateField("User", "ForceUpdatePassword");
      
      // The procedures are recreated after the two new password columns exist.
      DM.CreateSP("InsertExternalUser");
      DM.CreateSP("UpdateExternalUser");
      DM.CreateSP("SelectExternalUserByUser");
      DM.CreateSP("SelectExternalUserByUserName");
      DM.CreateSP("SelectExternalUserList");      
      
      DM.CreateSP("InsertUser");
      DM.CreateSP("UpdateUser");
      DM.CreateSP("SelectUserList");    
      DM.CreateSP("SelectUserByUsername");  
      DM.CreateSP("SelectUserByID");  
      
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserMandatoryChangePasswordDays, true);
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserMinLengthPassword, true);
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserCheckRuleAgainstLastUsedPasswords, true);
    }

    [OpusDB((short)1624, OpusAppVer.Opus62, (short)1624, OpusBuild.None)]
    public void Update1624()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.ePBMemoryOperatorLogon, true);
    }

    [OpusDB((short)1622, OpusAppVer.Opus62, (short)1622, OpusBuild.None)]
    public void Update1622()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.EdiRefreshableTimePeriod, true);
    }

    [OpusDB((short)1619, OpusAppVer.Opus62, (short)1619, OpusBuild.None)]
    public void Update1619()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.CliPeriodicPrimeThreshold, true);
    }

    [OpusDB((short)1603, OpusAppVer.Opus62, (short)1603, OpusBuild.None)]
    public void Update1603()
    {
      // The Supply object gets the culture and login of the running update, so the special
      // function works against the same database.
      Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
      sup.LoginInfo = MSSQLDM.LoginInfo; 
      sup.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.AllOptions);
    }
    }
}
