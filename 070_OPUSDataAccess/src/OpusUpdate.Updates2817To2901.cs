/*
 * Schema and data upgrade steps, one public method per database build. Each method carries an
 * OpusDB attribute that names the app version, one build number (From and To are always equal) and
 * the build variant (General, Iceland or Denmark). Steps work through DM for schema objects and
 * predefined rows, MSSQLDM for raw SQL, and Supply or ExternalServiceModifier for larger data
 * refreshes. Most schema changes first test with ObjectExist so that running a step again does not
 * recreate what is already there. Several steps call an earlier step directly to repeat its work,
 * many have empty bodies, and the methods do not appear in build-number order.
 */
using System;
using System.Data;
using System.Text;
using System.Data.SqlClient;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Sdk.Sfc;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main;
using OPUS.Crypto;
using OPUS.DataAccess.Main;

namespace OPUS.DataAccess
{
  /// <summary>
  /// This partial class is responsible for executing individual upgrade(s).
  /// </summary>  
  internal partial class OpusUpdate
  {
    /// <summary>
    /// Rewrites the external number and name of the Account row with InternNo 102 through plain
    /// ExecuteSQL, not the ExecuteSQLWithDBEvent call that most other raw statements here use.
    /// </summary>
    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2817,
      ToBuildNumber = 2817,
      OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2817()
    {
      MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1930, AccountName = 'Swish' WHERE InternNo = 102;");
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2818,
    ToBuildNumber = 2818,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2818()
    {
      // The index on FileNo is dropped before UpdateField touches that column and rebuilt
      // afterwards, because SQL Server refuses to alter a column while an index depends on it.
      if (DM.ObjectExist(ObjectType.Index, "InvoicePaymentFile", "IX_InvoicePaymentFile_FileNo"))
      {
        DM.DeleteIndex("InvoicePaymentFile", "IX_InvoicePaymentFile_FileNo");
      }

      if (DM.ObjectExist(ObjectType.Column, "InvoicePaymentFile", "FileNo"))
      {
        DM.UpdateField("InvoicePaymentFile", "FileNo");
        // The index is rebuilt only inside the column check, so if FileNo is missing the index
        // stays dropped.
        DM.CreateIndex("InvoicePaymentFile", "IX_InvoicePaymentFile_FileNo");
      }

      if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "Code"))
      {
        // The Code column must exist before the UPDATE below writes it, otherwise that statement
        // fails on an unknown column.
        DM.CreateField("InvoicePaymentRecord", "Code");
      }

      // Sets Code to 2300 on every record whose section belongs to a payment file with System = 4,
      // following the chain record → section → file. The value is fixed, so a rerun gives the same
      // result.
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE InvoicePaymentRecord SET Code = 2300 WHERE InvoicePaymentSection_ID IN (SELECT InvoicePaymentSectionID FROM InvoicePaymentSection IPS INNER JOIN InvoicePaymentFile IPF ON IPS.InvoicePaymentFile_ID = IPF.InvoicePaymentFileID WHERE IPF.System = 4);");
    }

    /// <summary>
    /// Empty body: this step changes nothing, and the same holds for every other empty Update
    /// method in this class.
    /// </summary>
    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2824,
    ToBuildNumber = 2824,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2824()
    {
    }

    /// <summary>
    /// Iceland variant only.
    /// </summary>
    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2825,
      ToBuildNumber = 2825,
      OpusBuild = OPUS.Main.OpusBuild.Iceland)]
    public void Update2825()
    {
      // Renames one ExternalService row found by its GUID. If no row has that GUID, nothing
      // changes.
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE ExternalService SET ServiceName = 'Mobil bet', [Description] = 'Web service for nedlastning av OCR' WHERE ExternalServiceGUID = '68d66499-72e6-4b23-9fe6-15d9eccc61f8'");
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2826,
    ToBuildNumber = 2826,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2826()
    {      
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2827,
      ToBuildNumber = 2827,
      OpusBuild = OPUS.Main.OpusBuild.Iceland)]
    public void Update2827()
    {
      // Each time column is checked and updated on its own, so a missing StartProcessTime does not
      // stop the EndProcessTime change.
      if (DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "StartProcessTime"))
      {
        DM.UpdateField("PRIVILIXService", "StartProcessTime");
      }
      if (DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "EndProcessTime"))
      {
        DM.UpdateField("PRIVILIXService", "EndProcessTime");
      }

      // Renumbers the row keyed 14 to 23. When no row 14 is left, as on a rerun, the statement
      // matches nothing.
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE PRIVILIXService SET PRIVILIXServiceID = 23 WHERE PRIVILIXServiceID = 14");

      // Rows in RegExternalService that point at the two services are deleted before the
      // ExternalService rows themselves, so no reference to a removed service is left behind.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM RegExternalService WHERE ExternalService_GUID IN ('30C8E5E6-52D6-4B02-ABE0-C72230669072', 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356')");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM ExternalService WHERE ExternalServiceGUID IN ('30C8E5E6-52D6-4B02-ABE0-C72230669072', 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356')");
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2828,
      ToBuildNumber = 2828,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2828()
    {
    }


    /// <summary>
    /// Denmark variant only.
    /// </summary>
    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2830,
      ToBuildNumber = 2830,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2830()
    {
      // Four statements cover two price GUIDs in each of two price lists, and each pair of lists
      // gets the same Rate2 value.
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Prices SET Rate2 = 46580 WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Price_GUID = '7305C82A-A1FA-4E8A-AEEF-69A434B78324';");
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Prices SET Rate2 = 46580 WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Price_GUID = '7305C82A-A1FA-4E8A-AEEF-69A434B78324';");
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Prices SET Rate2 = 14600 WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Price_GUID = '5EF1DA0F-D0D2-4437-876D-6904F3669C4E';");
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Prices SET Rate2 = 14600 WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Price_GUID = '5EF1DA0F-D0D2-4437-876D-6904F3669C4E';");
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2831,
    ToBuildNumber = 2831,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2831()
    {
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2832,
      ToBuildNumber = 2832,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2832()
    {
      // Writes the new default first. The delete below then removes any stored RegSetting value
      // for setting 173, leaving the default as the only value on record.
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE [Setting] SET DefaultValue = '3' WHERE SettingID = 173;");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM RegSetting WHERE Setting_ID = 173;");
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2833,
      ToBuildNumber = 2833,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2833()
    {
    }
    


    /// <summary>
    /// Takes plain-text passwords in XRaySettings and stores them encrypted. The whole block runs
    /// only when the PwdMigrated column is absent and no SchemaVersions table exists. The column is
    /// created at the end as a marker, so a later run skips the block.
    /// </summary>
    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2837,
    ToBuildNumber = 2837,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2837()
    {
      if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "PwdMigrated"))
      {
        if (!DM.ObjectExist(ObjectType.Table, "SchemaVersions", "SchemaVersions"))
        {

          string errorMsg = string.Empty;
          int affectedRows = 0;

          // Only rows with the given Name and a non-empty, non-null Password are read. The ref
          // arguments affectedRows and errorMsg are filled by the call but are not checked here.
          DataSet dataSet = MSSQLDM.ExecuteSQLAdapter("SELECT * FROM XRaySettings WHERE Name = 'Trios' AND (Password <> '' AND Password IS NOT NULL)", ref affectedRows, ref errorMsg);
          foreach (DataRow dr in dataSet.Tables[0].Rows)
          {
            // The casts expect XRaySettingsID to be an int and Password a string. The query's
            // filter guarantees Password is not NULL, so it cannot be DBNull here.
            Int32 id = (Int32)dr["XRaySettingsID"];
            string dbPassword = (string)dr["Password"];
            // Each stored plain-text password is replaced by its Blowfish-encrypted form.
            string encPwd = OPUS.Crypto.Blowfish.Encrypt("BLOWFISH_KEY_PLACEHOLDER", dbPassword);
            // Single quotes are doubled so the encrypted text can sit inside the SQL string
            // literal; for example ab'c becomes ab''c.
            encPwd = encPwd.Replace("'", "''");
            string sql = String.Format("UPDATE XRaySettings SET Password = '{0}' WHERE XRaySettingsID = {1}", encPwd, id);
            MSSQLDM.ExecuteSQL(sql);
          }

          // The marker is created only after every row has been rewritten. If the loop throws, the
          // column is still absent and the next attempt enters the block again.
          DM.CreateField("XRaySettings", "PwdMigrated"); 
        }
      }
    }



    /// <summary>
    /// Applies the predefined Setting entries 421 through 431, eleven ids, each with the same
    /// UpdatePreDefValue call and true as its last argument.
    /// </summary>
    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2839,
      ToBuildNumber = 2839,
      OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2839()
    {
      //radiography 
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 421, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 422, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 423, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 424, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 425, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 426, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 427, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 428, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 429, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 430, true);     
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 431, true);

}

    /// <summary>
    /// Adds the PwdMigrated marker wherever Update2837 did not create it, for example when a
    /// SchemaVersions table made that step skip. Once the column exists, Update2837's outer test is
    /// false.
    /// </summary>
    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2840,
      ToBuildNumber = 2840,
      OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2840()
    {
      if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "PwdMigrated"))
      {
        DM.CreateField("XRaySettings", "PwdMigrated");
      }
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2841,
      ToBuildNumber = 2841,
      OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2841()
    {
      // Each of the four tables is checked and created on its own. The predefined Setting entries
      // 432 and 433 are applied after the tables are in place.
      if (!DM.ObjectExist(ObjectType.Table, "HL7Message", "HL7Message"))
      {
        DM.CreateTable("HL7Message");
      }      
      if (!DM.ObjectExist(ObjectType.Table, "RadiographicExamType", "RadiographicExamType"))
      {
        DM.CreateTable("RadiographicExamType");
      }
      if (!DM.ObjectExist(ObjectType.Table, "RadiographicLocation", "RadiographicLocation"))
      {
        DM.CreateTable("RadiographicLocation");
      }
      if (!DM.ObjectExist(ObjectType.Table, "RadiographicRequest", "RadiographicRequest"))
      {
        DM.CreateTable("RadiographicRequest");
      }

      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 432, true);
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 433, true);
    }
    
    /// <summary>
    /// Iceland variant only.
    /// </summary>
    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2842,
      ToBuildNumber = 2842,
      OpusBuild = OPUS.Main.OpusBuild.Iceland)]
    public void Update2842()
    {
      // A new ExternalServiceModifier receives the current login info before it adds its services,
      // and PermissionEntity 220 is applied after that.
      new ExternalServiceModifier() { LoginInfo = MSSQLDM.LoginInfo }.AddExternalServicesSectra();
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 220, true);
    }
    
    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2843,
      ToBuildNumber = 2843,
      OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2843()
    {
      // Adds the ADLogin column only when it is absent.
      if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "ADLogin"))
      {
        DM.CreateField("XRaySettings", "ADLogin");
      }
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2844,
      ToBuildNumber = 2844,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2844()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2845,
    ToBuildNumber = 2845,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2845()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2846,
    ToBuildNumber = 2846,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2846()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2847,
    ToBuildNumber = 2847,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2847()
    {
    }

    /// <summary>
    /// Applies Setting 434 first, then fills its stored value from existing radiographic requests.
    /// </summary>
    [OpusDB(
OpusVersion = OpusAppVer.Opus71,
FromBuildNumber = 2848,
ToBuildNumber = 2848,
OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2848()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 434, true);

      StringBuilder sql = new StringBuilder();
      // The seed runs only if at least one RadiographicRequest row exists and RegSetting has no
      // row for 434 yet, so a rerun never overwrites a stored value.
      sql.AppendLine("IF ((SELECT COUNT(*) FROM RadiographicRequest) > 0 AND ((SELECT COUNT(*) FROM RegSetting WHERE Setting_ID = 434) = 0))"); 
      sql.AppendLine("BEGIN");
      // Takes the AccessionNumber of the row with the highest ID; with requests at IDs 5 and 9,
      // row 9's number is stored. On assignment, T-SQL cuts a longer value to 20 characters.
      sql.AppendLine("DECLARE @AccessionNumber VARCHAR(20) = (SELECT TOP 1 AccessionNumber FROM RadiographicRequest ORDER BY ID DESC)");
      sql.AppendLine("INSERT INTO RegSetting (Setting_ID, SettingValue) VALUES (434, @AccessionNumber)");
      sql.AppendLine("END");
      MSSQLDM.ExecuteSQLWithDBEvent(sql.ToString());
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2849,
    ToBuildNumber = 2849,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2849()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2850,
    ToBuildNumber = 2850,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2850()
    {
    }

    [OpusDB(
       OpusVersion = OpusAppVer.Opus71,
       FromBuildNumber = 2851,
       ToBuildNumber = 2851,
       OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2851()
    {
    }


    /// <summary>
    /// Applies Setting 436, then switches its default to 'True' when the stored value of setting 27
    /// equals 2.
    /// </summary>
    [OpusDB(
     OpusVersion = OpusAppVer.Opus71,
     FromBuildNumber = 2853,
     ToBuildNumber = 2853,
     OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2853()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 436, true);

      StringBuilder sql = new StringBuilder();
      // If RegSetting has no row for setting 27, the variable is NULL, the IF below is false and
      // nothing is updated.
      sql.AppendLine("DECLARE @MajorApplicationType INT = (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 27)");
      sql.AppendLine("IF (@MajorApplicationType = 2) -- public sector");
      sql.AppendLine("BEGIN");
      sql.AppendLine("UPDATE Setting SET DefaultValue = 'True' WHERE SettingID = 436");
      sql.AppendLine("END");
      MSSQLDM.ExecuteSQLWithDBEvent(sql.ToString());
    }

    /// <summary>
    /// Each proxy column is checked and created on its own.
    /// </summary>
    [OpusDB(
  OpusVersion = OpusAppVer.Opus71,
  FromBuildNumber = 2854,
  ToBuildNumber = 2854,
  OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2854()
    {
      if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "ProxyServer"))
      {
        DM.CreateField("EmailSetting", "ProxyServer");
      }
      if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "ProxyPort"))
      {
        DM.CreateField("EmailSetting", "ProxyPort");
      }
    }

    [OpusDB(
     OpusVersion = OpusAppVer.Opus71,
     FromBuildNumber = 2855,
     ToBuildNumber = 2855,
     OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2855()
    {
    }

    /// <summary>
    /// Reruns Update2853 in full, repeating both the UpdatePreDefValue call for 436 and the
    /// conditional default update. The SQL writes a fixed value, so repeating it gives the same
    /// result.
    /// </summary>
    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2856,
      ToBuildNumber = 2856,
      OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2856()
    {
      Update2853();
    }
    
    [OpusDB(
     OpusVersion = OpusAppVer.Opus71,
     FromBuildNumber = 2858,
     ToBuildNumber = 2858,
     OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2858()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2859,
    ToBuildNumber = 2859,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2859()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 435, true);
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2860,
    ToBuildNumber = 2860,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2860()
    {
      // Reruns Update2853 once more, the same way Update2856 does.
      Update2853();
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2861,
    ToBuildNumber = 2861,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2861()
    {
      // Reruns Update2854. Columns that already exist are skipped, so only a missing one is
      // created.
      Update2854();
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2867,
    ToBuildNumber = 2867,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2867()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2868,
    ToBuildNumber = 2868,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2868()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2869,
    ToBuildNumber = 2869,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2869()
    {
      // Calls Update2856, which in turn calls Update2853, so the 2853 work runs again through two
      // steps.
      Update2856();
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2870,
    ToBuildNumber = 2870,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2870()
    {
      // Creates the SelectTodayList procedure without any existence check in this method.
      DM.CreateSP("SelectTodayList");
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2871,
    ToBuildNumber = 2871,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2871()
    {
      // Reapplies Setting 434, then repairs a stored value that is not a number.
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 434, true);
      StringBuilder sql = new StringBuilder();
      sql.AppendLine("DECLARE @LastAccessionNumber VARCHAR(20) = (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 434) ");
      // ISNUMERIC returns 0 for NULL as well as for text such as 'ABC'. It accepts forms such as
      // '1e5', which are then left unchanged.
      sql.AppendLine("IF ISNUMERIC(@LastAccessionNumber) = 0 ");
      sql.AppendLine("BEGIN ");
      // Replaces the stored value with the number of RadiographicRequest rows; with 'ABC' stored
      // and 12 requests, the value becomes 12. If RegSetting has no row 434, the UPDATE matches
      // nothing.
      sql.AppendLine("UPDATE RegSetting SET SettingValue = (SELECT COUNT(*) FROM RadiographicRequest) WHERE Setting_ID = 434 ");
      sql.AppendLine("END ");
      MSSQLDM.ExecuteSQLWithDBEvent(sql.ToString());
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2872,
    ToBuildNumber = 2872,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2872()
    {
    }


    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2873,
    ToBuildNumber = 2873,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2873()
    {
    }

    /// <summary>
    /// Iceland variant only.
    /// </summary>
    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2874,
    ToBuildNumber = 2874,
    OpusBuild = OPUS.Main.OpusBuild.Iceland)]
    public void Update2874()
    {
      // HasTestNumber65 is guarded by an existence check, but DisplayedPersonalNo below is always
      // dropped and recreated, which discards any values it held.
      if (!DM.ObjectExist(ObjectType.Column, "MainActor", "HasTestNumber65"))
      {
        DM.CreateField("MainActor", "HasTestNumber65");
      }
      DM.DeleteField("MainActor", "DisplayedPersonalNo");
      DM.CreateField("MainActor", "DisplayedPersonalNo");
      // The four procedures are recreated after the column change.
      DM.CreateSP("InsertPatientNo");
      DM.CreateSP("UpdatePatientNo");
      DM.CreateSP("InsertGuardian");
      DM.CreateSP("UpdateGuardian");
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2875,
    ToBuildNumber = 2875,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2875()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2876,
    ToBuildNumber = 2876,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2876()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2877,
    ToBuildNumber = 2877,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2877()
    {
    }


    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2884,
    ToBuildNumber = 2884,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2884()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2885,
    ToBuildNumber = 2885,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2885()
    {
      // Url2 is created before the text replacements below.
      if (!DM.ObjectExist(ObjectType.Column, "SMSText", "Url2"))
      {
        DM.CreateField("SMSText", "Url2");
      }
      // The order of these two statements matters. The first gives rows with Type 11 the [URL1]
      // placeholder, and the second then changes every remaining match to [URL]. In the other
      // order, Type 11 rows would also get [URL]. In T-SQL LIKE, '[' opens a character set, so the
      // C# "\\" produces one backslash that ESCAPE uses to make the bracket literal.
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE SMSText SET Text = Replace(Text, '[URL TIL NPS]', '[URL1]') WHERE Text LIKE '%\\[URL TIL NPS]%' ESCAPE '\\' AND Type = 11");
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE SMSText SET Text = Replace(Text, '[URL TIL NPS]', '[URL]') WHERE Text LIKE '%\\[URL TIL NPS]%' ESCAPE '\\'");
    }    

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2886,
    ToBuildNumber = 2886,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2886()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2887,
    ToBuildNumber = 2887,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2887()
    {
      // Applies the predefined PermissionEntity rows 221 and 223.
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 221, true);
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 223, true);
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2893,
    ToBuildNumber = 2893,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2893()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2894,
    ToBuildNumber = 2894,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2894()
    {
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2895,
    ToBuildNumber = 2895,
    OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2895()
    {
      // Creates the DeleteRecordTextView procedure without an existence check.
      DM.CreateSP("DeleteRecordTextView");
    }

    /// <summary>
    /// Denmark variant only; each of the three tables is created only when it is absent.
    /// </summary>
    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2896,
    ToBuildNumber = 2896,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2896()
    {
      if (!DM.ObjectExist(ObjectType.Table, "IsClaimApplication", "IsClaimApplication"))
      {
        DM.CreateTable("IsClaimApplication");
      }
      if (!DM.ObjectExist(ObjectType.Table, "IsClaimGridRow", "IsClaimGridRow"))
      {
        DM.CreateTable("IsClaimGridRow");
      }
      if (!DM.ObjectExist(ObjectType.Table, "IsClaimFile", "IsClaimFile"))
      {
        DM.CreateTable("IsClaimFile");
      }
    }


    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2898,
    ToBuildNumber = 2898,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2898()
    {
      // Adds a column to IsClaimApplication, the table that Update2896 creates. The new
      // IsClaimReply table is added separately.
      if (!DM.ObjectExist(ObjectType.Column, "IsClaimApplication", "ReplySjukraID"))
      {
        DM.CreateField("IsClaimApplication", "ReplySjukraID");
      }
      if (!DM.ObjectExist(ObjectType.Table, "IsClaimReply", "IsClaimReply"))
      {
        DM.CreateTable("IsClaimReply");
      }
    }

    /// <summary>
    /// Iceland variant only.
    /// </summary>
    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2899,
    ToBuildNumber = 2899,
    OpusBuild = OPUS.Main.OpusBuild.Iceland)]
    public void Update2899()
    {
      if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "FullSyncNow"))
      {
        DM.CreateField("PRIVILIXService", "FullSyncNow");
      }
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2900,
    ToBuildNumber = 2900,
    OpusBuild = OPUS.Main.OpusBuild.Iceland)]
    public void Update2900()
    {
      // Each age column is handled on its own.
      if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "AllAges"))
      {
        DM.CreateField("PRIVILIXService", "AllAges");
      }
      if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "MinAge"))
      {
        DM.CreateField("PRIVILIXService", "MinAge");
        // The backfill runs only right after the column is created, so every existing row gets 3
        // once, and later runs keep the values already stored.
        MSSQLDM.ExecuteSQLWithDBEvent("UPDATE PRIVILIXService SET MinAge = 3");
      }
      if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "MaxAge"))
      {
        DM.CreateField("PRIVILIXService", "MaxAge");
        // The same pattern as MinAge, with 20 as the initial value for all existing rows.
        MSSQLDM.ExecuteSQLWithDBEvent("UPDATE PRIVILIXService SET MaxAge = 20");
      }
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2901,
      ToBuildNumber = 2901,
      OpusBuild = OPUS.Main.OpusBuild.General)]
    public void Update2901()
    {
      // Reshapes setting 390 from 18 to 19 characters. The whole block runs only while the default
      // is 18 long, and it writes a 19-character default, so a second run skips it.
      StringBuilder sql = new StringBuilder();      
      sql.AppendLine("DECLARE @SettingLength INT = (SELECT LEN(DefaultValue) FROM Setting WHERE SettingID = 390) ");
      sql.AppendLine("IF @SettingLength = 18 ");
      sql.AppendLine("BEGIN ");
      sql.AppendLine("--DefaultValue is not migrated by V8 ");
      sql.AppendLine("UPDATE Setting SET DefaultValue = '1111111111111111111' WHERE SettingID = 390 ");
      sql.AppendLine("--SettingValue is changed by V7 ");
      // Moves character 5 to the end of each 19-character value: SUBSTRING(1,4) + SUBSTRING(6,14)
      // + SUBSTRING(5,1). For 'abcdEfghijklmnopqrs' that gives 'abcd' + 'fghijklmnopqrs' + 'E'.
      sql.AppendLine("UPDATE RegSetting SET SettingValue = SUBSTRING(SettingValue, 1,4) + SUBSTRING(SettingValue, 6, 14) + SUBSTRING(SettingValue, 5,1) WHERE Setting_ID = 390 AND LEN(SettingValue) = 19 ");
      sql.AppendLine("--SettingValue is not migrated by V8 ");
      // This runs after the rotation above, so values just lengthened from 18 to 19 by the
      // appended '1' are not rotated as well.
      sql.AppendLine("UPDATE RegSetting SET SettingValue = SettingValue + '1' WHERE Setting_ID = 390 AND LEN(SettingValue) = 18 ");
      sql.AppendLine("END ");
      MSSQLDM.ExecuteSQLWithDBEvent(sql.ToString());
    }

    /// <summary>
    /// Iceland variant only.
    /// </summary>
    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2897,
    ToBuildNumber = 2897,
    OpusBuild = OPUS.Main.OpusBuild.Iceland)]
    public void Update2897()
    {
      // Supply is built with the database culture and gets the same login info before any of its
      // functions run. Later steps create their Supply the same way.
      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      // Runs the booking-category update for the one category GUID given here.
      opusllib.SpecialFunctionUpdateBookingCategory("4C0481AE-3E68-47B5-A079-27702E3F1148");
    }

    /// <summary>
    /// Denmark variant only.
    /// </summary>
    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2878,
    ToBuildNumber = 2878,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2878()
    {
      // Price rows of the list are deleted before the PriceList row itself, so no price is left
      // pointing at a removed list.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = '0A59C942-843D-4337-A40F-0F3872B49738';");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM PriceList WHERE PriceListGUID = '0A59C942-843D-4337-A40F-0F3872B49738';");

      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      // After the cleanup come the social-insurance refresh, the update for the given GUID, and
      // finally the price list built from the source list.
      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);

      opusllib.SpecialFunctionUpdateSjukra("C910A8BA-C48B-4FD2-BA42-10A5BDFF3015");
      DateTime vat2024 = new DateTime(2024, 1, 1);
      // The last argument repeats the GUID of the list deleted above. Each run therefore removes
      // that list and then builds it again.
      opusllib.CreateNewPriceListWithSjukraTaxes("F54E905B-CF74-472B-8D06-51AB7509462D", "C910A8BA-C48B-4FD2-BA42-10A5BDFF3015", "SÌ 1.1.24", vat2024, "0A59C942-843D-4337-A40F-0F3872B49738");
    }    

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2852,
      ToBuildNumber = 2852,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2852()
    {
      // Removes six specific Prices rows by their GUID, then all prices of one list, then the list
      // row itself, deleting children before the parent.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PricesGUID IN ('B4AABD4C-5BE4-4CA0-9D68-CE8FDD81DF9D', '77BEC343-2A10-463D-9A7E-9C05FBAFD6F3', '84091A42-421B-472D-BD2E-AB22B0292116', 'C8E2F2F9-98E2-4E71-8E89-FC0C043F0F58', 'CF9D2972-41BB-401F-8B0A-B6A22E6DF9E1', '731A0CCA-54CC-4469-9F53-D110C34D9ECD');");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = '327C5B52-6AAF-446D-B36A-EF14963735EC';");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM PriceList WHERE PriceListGUID = '327C5B52-6AAF-446D-B36A-EF14963735EC';");

      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);

      opusllib.SpecialFunctionUpdateSjukra("466B8C45-81FB-4438-BE23-94A7D5533724");
      DateTime vat2023 = new DateTime(2023, 9, 1);
      // Called with the same source list as Update2878, with its own GUID, label and DateTime.
      opusllib.CreateNewPriceListWithSjukraTaxes("F54E905B-CF74-472B-8D06-51AB7509462D", "466B8C45-81FB-4438-BE23-94A7D5533724", "SÌ 1.9.23", vat2023, "");
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2838,
      ToBuildNumber = 2838,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2838()
    {
      // Calls the same three Supply refreshes in the same order as Update2829 and Update2835.
      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Save);
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2836,
      ToBuildNumber = 2836,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2836()
    {
      // Clears every price of the list before SpecialFunctionUpdatePrices runs, so the refresh
      // starts from an empty set for that list.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D';");

      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
      opusllib.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Save);
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2835,
      ToBuildNumber = 2835,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2835()
    {
      // The three Supply refreshes run before the cleanup deletes below, so rows they add for
      // these keys are also covered by those deletes.
      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Save);

      // For one insurance in each of two lists, every InsuranceRatesIs row is deleted except the
      // one whose GUID is named, which leaves at most one row per list.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Insurance_GUID = '5CE1ECCC-C08F-41FB-82F8-DDA6CFEA8545' AND InsuranceRatesIsGUID <> '2AB93785-D328-4A33-96C0-5405543B9C1F';");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Insurance_GUID = '5CE1ECCC-C08F-41FB-82F8-DDA6CFEA8545' AND InsuranceRatesIsGUID <> '17AC0CFA-0365-4CC7-8DAA-B6D19AB1E954';");

      // The same keep-one rule for one price in each of two lists: every other Prices row with
      // that Price_GUID is deleted.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Price_GUID = 'ED74FF68-218E-4FFD-9CA3-5A0CB9102F0F' AND PricesGUID <> '312F0580-C6D7-4DD9-B17A-1B1EA94B96D0';");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Price_GUID = 'ED74FF68-218E-4FFD-9CA3-5A0CB9102F0F' AND PricesGUID <> 'B41F4C5C-63BC-4D67-AE95-E8B0EF9BDC97';");

      // Changes Journal entries from code 24100 to 24000, but only those with TakstID '9' and a
      // Dato on or after the literal given.
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Journal SET Kode = 24000 WHERE Kode = 24100 AND TakstID = '9' AND Dato >= '2023-06-30';");
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2829,
      ToBuildNumber = 2829,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2829()
    {            
      // Calls the same three Supply refreshes with the Save option as Update2838.
      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Save);
    }
  }
}
