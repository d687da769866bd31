/*
 * Holds a run of numbered database update steps, Update1467 through Update1516, each a public
 * method on the partial OpusUpdate class with an OpusDB attribute whose first and third arguments
 * repeat the number in its name. The steps keep no state of their own. Each one goes through DM
 * and MSSQLDM to create or change columns, tables, views, indexes and stored procedures, to seed
 * predefined rows, or to run SQL that rewrites data in place. Many schema steps check for an
 * object before creating or removing it, so a repeat run skips that part, while unguarded SQL
 * updates run again every time. Inside a method the order matters: for example, phone data is read
 * before the phone tables are renamed, and duplicate recall settings are removed before the index
 * step.
 */
using System;
using System.Text;
using OPUS.Main;

// Store Procedures
using OPUS.DataAccess.SP;
using System.Windows.Forms;
using System.Data.SqlClient;
using OPUS.General;


namespace OPUS.DataAccess
{
  #region OpusUpdate
  /// <summary>
  /// Klass for uppdatering av Opus
  /// </summary>
  partial class OpusUpdate
  {
    #region DM52
    /// <summary>
    /// In OPUS60, this update is renamed from DM52 to UPDATE1467.
    /// </summary>
    [OpusDB(1467, OpusAppVer.Opus60, 1467, OPUS.Main.OpusBuild.General)]
    public void Update1467()
    {
      // These locals exist because ExecuteSQLScalar reports its error number and message through
      // out parameters. The method never branches on them.
      int gpErrorNumber=0;
      string gpErrorMessage="";

      // The result is nullable because ExecuteSQLScalar returns an object. Casting a null result
      // gives null rather than throwing, and null == 0 is false, so no seeding happens when no
      // count comes back.
      int? cResult = 0;

      // Only a table with zero rows is seeded. A repeat run, or a table that already holds any
      // colour, leaves TreatmentColour untouched.
      cResult = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from TreatmentColour", out gpErrorNumber, out gpErrorMessage);
      if (cResult == 0)
      {
        // Adds predefined colours 1 to 16 one call at a time, each time using the same
        // PreDefinedDataTables entry and true as the third argument.
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 1, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 2, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 3, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 4, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 5, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 6, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 7, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 8, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 9, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 10, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 11, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 12, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 13, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 14, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 15, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 16, true);
      }

      // This check does not depend on the colour check above. For example, with 3 colour rows and
      // 0 measurement rows, only measurements 1 to 5 are seeded.
      cResult = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from Measurement", out gpErrorNumber, out gpErrorMessage);
      if (cResult == 0)
      {
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 1, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 2, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 3, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 4, true);
        DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 5, true);
      }
    }
    #endregion DM52

    #region Opus60_UPDATE1468
    /// <summary>
    /// Adds DBCulture to Application.
    /// </summary>
    [OpusDB(1468, OpusAppVer.Opus60, 1468, OPUS.Main.OpusBuild.General)]
    public void Update1468()
    {
      // These locals only receive the out values from the update below.
      int gpErrorNumber = 0;
      string gpErrorMessage = "";
      // The column creation and the fill of the new column share this guard, so the culture is
      // written only when DBCulture is newly added.
      if (!DM.ObjectExist(ObjectType.Column, "Application", "DBCulture"))
      {
        DM.CreateField("Application", "DBCulture");
        // The culture string is built in C#: GetCountry on DM.CurrentBuild, then GetCulture on
        // that country, then quoted into the SQL. With no WHERE clause, every Application row gets
        // the same value.
        MSSQLDM.ExecuteSQLScalar("Update Application SET DBCulture = '" + OPUS.General.Functions.GetCulture(OPUS.General.Functions.GetCountry(DM.CurrentBuild)) + "'", out gpErrorNumber, out gpErrorMessage);
      }

    }
    #endregion UPDATE1468

    #region Opus60_UPDATE1469
    /// <summary>
    /// Creates SaveApplication.
    /// </summary>
    [OpusDB(1469, OpusAppVer.Opus60, 1469, OPUS.Main.OpusBuild.General)]
    public void Update1469()
    {
      DM.CreateSP("SaveApplication");
    }
    #endregion UPDATE1469

    #region Opus60_UPDATE1470
    /// <summary>
    /// Creates the RecordTextView procedures.
    /// </summary>
    [OpusDB(1470, OpusAppVer.Opus60, 1470, OPUS.Main.OpusBuild.General)]
    public void Update1470()
    {
      DM.CreateSP("UpdateRecordTextView");
      DM.CreateSP("InsertRecordTextView");
    }
    #endregion UPDATE1470

    #region Opus60_UPDATE1471
    /// <summary>
    /// Cancellation of material damping
    /// </summary>
    [OpusDB(1471, OpusAppVer.Opus60, 1471, OPUS.Main.OpusBuild.Sweden)]
    public void Update1471()
    {
      // The comparison is strictly greater than. A database whose StartDBVer is 60000 or lower
      // skips the step, while 60100, for example, runs it.
      if (DM.DB.StartDBVer > 60000) // dont run update for opus 60 startedited.
      {
        // Supply gets the culture from MSSQLDM.LoginInfo and, through the initializer, the same
        // LoginInfo object that this update uses.
        Supply cSupply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
        // Calls the special function with the UpdateMaterialExpenseRemoval option.
        cSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.UpdateMaterialExpenseRemoval);
      }
    }
    #endregion Opus60_UPDATE1471


    #region Opus60_UPDATE1472
    /// <summary>
    /// Creates SelectNewCustomerNo.
    /// </summary>
    [OpusDB(1472, OpusAppVer.Opus60, 1472, OPUS.Main.OpusBuild.General)]
    public void Update1472()
    {
      DM.CreateSP("SelectNewCustomerNo");
    }
    #endregion UPDATE1472

    #region Opus60_UPDATE1473
    /// <summary>
    /// Update till ny pricelist
    /// </summary>
    [OpusDB(1473, OpusAppVer.Opus60, 1473, OPUS.Main.OpusBuild.General)]
    public void Update1473()
    {
      DM.CreateSP("CreateNewPriceList");
    }
    #endregion UPDATE1473

    #region Opus60_UPDATE1474
    /// <summary>
    /// Cancellation of material damping
    /// </summary>
    [OpusDB(1474, OpusAppVer.Opus60, 1474, OPUS.Main.OpusBuild.General)]
    public void Update1474()
    {
      // Uses the same guard and call as Update1471. This step differs only in the OpusBuild
      // argument of its attribute.
      if (DM.DB.StartDBVer > 60000) // dont run update for opus 60 startedited.
      {
        Supply cSupply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
        cSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.UpdateMaterialExpenseRemoval);
      }
    }
    #endregion Opus60_UPDATE1474


    #region Opus60_UPDATE1476
    /// <summary>
    /// Sets the insurance system for subscriptions after 2008-07-01.
    /// </summary>
    [OpusDB(1476, OpusAppVer.Opus60, 1476, OPUS.Main.OpusBuild.General)]
    public void Update1476()
    {
      // This runs with no existence check. The test on AbDato is strict, so rows dated exactly on
      // the cut-off keep their InsuranceSystem. Running it again writes the same value to the same
      // rows.
      MSSQLDM.ExecuteSQL("UPDATE Abonnement SET InsuranceSystem = 200807 WHERE AbDato > '2008-07-01' ");
    }
    #endregion Opus60_UPDATE1476

    #region OPUS60_UPDATE1477
    /// <summary>
    /// Updaterar magnetkortterminal 
    /// </summary>
    [OpusDB(1477, OpusAppVer.Opus60, 1477, OPUS.Main.OpusBuild.General)]
    public void Update1477()
    {
      // Adds predefined PermissionEntity 102.
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 102, true);
    }
    #endregion UPDATE1477

    #region OPUS60_UPDATE1478
    /// <summary>
    /// Adds DentalCareContractID to existing SeDentalCareContract. 
    /// </summary>
    [OpusDB(1478, OpusAppVer.Opus60, 1478, OPUS.Main.OpusBuild.General)]
    public void Update1478()
    {
      // The column is changed only if it is present. Update1493 repeats the change without a guard
      // and with an extra true argument.
      if (this.DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "DentalCareContractID"))
      {
        this.DM.UpdateField("SeDentalCareContract", "DentalCareContractID", FieldType.opVarchar, 50);
      }
    }
    #endregion UPDATE1478

    #region OPUS60_UPDATE1479
    /// <summary>
    /// Updaterar ett 60-system 
    /// </summary>
    [OpusDB(1479, OpusAppVer.Opus60, 1479, OPUS.Main.OpusBuild.General)]
    public void Update1479()
    {
      DM.CreateSP("UpdateEmployeeInt");
    }
    #endregion UPDATE1479


    #region OPUS60_UPDATE1480
    /// <summary>
    /// Sätter rätt xraykod för oshkosh
    /// </summary>
    [OpusDB(1480, OpusAppVer.Opus60, 1480, OPUS.Main.OpusBuild.General)]
    public void Update1480()
    {
      // The WHERE clause needs the treatment GUID, the current Insurance2_GUID and InternalCode
      // all to match. Once a first run has replaced Insurance2_GUID, a second run touches no row.
      string mySQL = "";
      mySQL += " Update Treatment set Insurance2_GUID = '37DC6B8D-33C8-4830-8870-0255491B22F2'\n";
      mySQL += " where TreatmentGUID = '6C500868-5CB1-41B8-BC1A-EF2A5D47A19A' and \n";
      mySQL += " Insurance2_GUID = '36425B0A-4F04-4545-A49B-56A583AE1480' AND InternalCode = 'k884'\n";
      MSSQLDM.ExecuteSQL(mySQL);
    }
    #endregion UPDATE1480

    #region OPUS60_UPDATE1482
    /// <summary>
    /// Ändrar 'Expenses' från 256 till 192
    /// </summary>
    [OpusDB(1482, OpusAppVer.Opus60, 1482, OPUS.Main.OpusBuild.General)]
    public void Update1482()
    {
      // This local is the PermissionEntity ID used by both statements below.
      int EXPENSES = 98;
      // The entity default is set first, then the Permission rows already stored for the same
      // entity. Both new and existing permissions end up at 192.
      MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET DefaultPermission = 192 WHERE PermissionEntityID = " + EXPENSES);
      MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = 192 WHERE PermissionEntity_ID = " + EXPENSES);
    }
    #endregion UPDATE1482


    #region Opus60_UPDATE1483
    /// <summary>
    /// Creates DeleteRecordTextView.
    /// </summary>
    [OpusDB(1483, OpusAppVer.Opus60, 1483, OPUS.Main.OpusBuild.General)]
    public void Update1483()
    {
      DM.CreateSP("DeleteRecordTextView");
    }
    #endregion UPDATE1483


    #region Opus60_UPDATE1484
    /// <summary>
    /// No changes.
    /// </summary>
    [OpusDB(1484, OpusAppVer.Opus60, 1484, OPUS.Main.OpusBuild.General)]
    public void Update1484()
    {
    }
    #endregion UPDATE1484

    #region Opus60_UPDATE1485
    /// <summary>
    /// Creates SelectEmptyResource.
    /// </summary>
    [OpusDB(1485, OpusAppVer.Opus60, 1485, OPUS.Main.OpusBuild.General)]
    public void Update1485()
    {
      DM.CreateSP("SelectEmptyResource");

    }
    #endregion UPDATE1485

    #region Opus60_UPDATE1486
    /// <summary>
    /// Adds ExternalXRayID to customers.
    /// </summary>
    [OpusDB(1486, OpusAppVer.Opus60, 1486, OPUS.Main.OpusBuild.General)]
    public void Update1486()
    {
      // The column is added only when it is absent.
      if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "ExternalXRayID"))
        DM.CreateField("CustomerActor", "ExternalXRayID");

      // The view is recreated after the column step and without a guard, so it is rebuilt on every
      // run.
      DM.CreateView("Customer");

      // Table checks pass the table name twice, as elsewhere in this file. The conversion runs
      // only when PasientTableOld is found.
      if (DM.ObjectExist(ObjectType.Table, "PasientTableOld", "PasientTableOld"))
        DM.RunConvert("Convert6390_SetXRayReference");
    }
    #endregion UPDATE1486

    #region Opus60_UPDATE1487
    /// <summary>
    /// Clears the card data in CAT.
    /// </summary>
    [OpusDB(1487, OpusAppVer.Opus60, 1487, OPUS.Main.OpusBuild.General)]
    public void Update1487()
    {
      int gpErrorNumber = 0;
      string gpErrorMessage = "";
      // With no WHERE clause, every CAT row loses both CardNumber and CardExpiryDate. The scalar
      // result is discarded.
      MSSQLDM.ExecuteSQLScalar("Update CAT set CardNumber = null, CardExpiryDate = null", out gpErrorNumber, out gpErrorMessage);
    }
    #endregion UPDATE1487

    #region Opus60_UPDATE1488
    /// <summary>
    /// Removes duplicate recall settings per patient.
    /// </summary>
    [OpusDB(1488, OpusAppVer.Opus60, 1488, OPUS.Main.OpusBuild.General)]
    public void Update1488()
    {
      // These locals only receive the out values from the batch below.
      int gpErrorNumber = 0;
      string gpErrorMessage = "";

      // The whole cleanup is sent as one batch, so the temp table, variables and cursor all exist
      // in the same execution.
      StringBuilder mySQL = new StringBuilder();

      mySQL.Append("CREATE TABLE #TempTable (RecallSettingGUID uniqueidentifier) ");
      mySQL.Append("DECLARE @PreviousPatientID as int ");
      mySQL.Append("DECLARE @RecallSettingGUID as uniqueidentifier ");
      mySQL.Append("DECLARE @CurrentPatientID as int ");
      mySQL.Append("DECLARE setting_cursor CURSOR FOR ");
      // The cursor reads only patients with more than one RecallSetting row. Its ORDER BY decides
      // which row survives: the first row per patient when sorted by NotifyType, TimeDesires and
      // SelfCaller, all descending.
      mySQL.Append(" SELECT RecallSettingGUID, Patient_ID FROM RecallSetting WHERE Patient_ID in");
      mySQL.Append("(SELECT Patient_ID FROM RecallSetting GROUP BY Patient_ID HAVING COUNT(*) > 1) Order By Patient_ID, NotifyType Desc, TimeDesires Desc, SelfCaller Desc ");
      mySQL.Append("OPEN setting_cursor ");
      mySQL.Append("FETCH NEXT FROM setting_cursor INTO @RecallSettingGUID, @CurrentPatientID ");
      // Starting at -1 means the first fetched row never matches the previous patient, so it is
      // never marked for deletion.
      mySQL.Append("SET @PreviousPatientID = -1 ");
      mySQL.Append("WHILE(@@FETCH_STATUS = 0) ");
      mySQL.Append("BEGIN ");
      // Example: patient 7 has rows A, B and C in cursor order. A sees previous -1 and is kept. B
      // and C see previous 7 and go into the temp table, so only A remains.
      mySQL.Append("IF(@PreviousPatientID = @CurrentPatientID) ");
      mySQL.Append("INSERT INTO #tempTable VALUES(@RecallSettingGUID) ");
      mySQL.Append("SET @PreviousPatientID = @CurrentPatientID ");
      mySQL.Append("FETCH NEXT FROM setting_cursor INTO @RecallSettingGUID, @CurrentPatientID ");
      mySQL.Append("END  ");
      mySQL.Append("CLOSE setting_cursor ");
      mySQL.Append("DEALLOCATE setting_cursor ");
      // The marked rows are deleted in one statement after the cursor is closed and deallocated.
      // The temp table is then dropped.
      mySQL.Append("DELETE FROM RecallSetting WHERE RecallSettingGUID in(SELECT RecallSettingGUID FROM #tempTable) ");
      mySQL.Append("DROP Table #tempTable ");
      MSSQLDM.ExecuteSQLScalar(mySQL.ToString(), out gpErrorNumber, out gpErrorMessage);

      // The index step runs only after the duplicates are removed, and only if IX_RecallSetting is
      // not already there.
      if (!DM.ObjectExist(ObjectType.Index, "RecallSetting", "IX_RecallSetting"))
        DM.CreateIndex("RecallSetting", "IX_RecallSetting");
    }
    #endregion UPDATE1488

    #region Opus60_UPDATE1489
    /// <summary>
    /// Ändring till Audit-tabellen.
    /// </summary>
    [OpusDB(1489, OpusAppVer.Opus60, 1489, OPUS.Main.OpusBuild.General)]
    public void Update1489()
    {
      // The table is created first if missing, because the UPDATE statements below refer to it.
      if (!DM.ObjectExist(ObjectType.Table, "Audit", "Audit"))
        DM.CreateTable("Audit");

      string mySql = "";
      // Example: an Audit row with CompanyID 5 and a Business row with ActorID 5 and
      // BusinessLicenseID 42 gives CompanyID 42. Rows with no matching ActorID keep their value.
      // The second statement does the same for WorkerID through Employee.
      mySql += " UPDATE Audit SET Audit.CompanyID = Business.BusinessLicenseID FROM Audit INNER JOIN Business ON Audit.CompanyID = Business.ActorID \n";
      mySql += " UPDATE Audit SET Audit.WorkerID = Employee.EmployeeLicenseID FROM Audit INNER JOIN Employee ON Audit.WorkerID = Employee.ActorID \n";
      MSSQLDM.ExecuteSQL(mySql);

    }
    #endregion UPDATE1489

    #region Opus60_UPDATE1490
    /// <summary>
    /// Ändringar i GhostBooking-tabellen
    /// </summary>
    [OpusDB(1490, OpusAppVer.Opus60, 1490, OPUS.Main.OpusBuild.General)]
    public void Update1490()
    {
      DM.CreateSP("SelectGhostBookingByID");
    }
    #endregion UPDATE1490

    #region OPUS60_UPDATE1491
    /// <summary>
    /// Extends TKassen.PasDiagnose to 255 characters.
    /// </summary>
    [OpusDB(1491, OpusAppVer.Opus60, 1491, OPUS.Main.OpusBuild.General)]
    public void Update1491()
    {
      // Widens PasDiagnose to varchar 255, with true as the extra argument, as in Update1493.
      DM.UpdateField("TKassen", "PasDiagnose", FieldType.opVarchar, 255, true);
    }
    #endregion UPDATE1491

    #region Opus60_UPDATE1492
    /// <summary>
    /// Fixar ändringar i PayTerminal-tabellerna
    /// </summary>
    [OpusDB(1492, OpusAppVer.Opus60, 1492, OPUS.Main.OpusBuild.General)]
    public void Update1492()
    {
      // Each of the three tables is created only if missing. All of them come before the
      // procedures below.
      if (!DM.ObjectExist(ObjectType.Table, "PayTerminalPhysical", "PayTerminalPhysical"))
        DM.CreateTable("PayTerminalPhysical");
      if (!DM.ObjectExist(ObjectType.Table, "PayTerminalLogical", "PayTerminalLogical"))
        DM.CreateTable("PayTerminalLogical");
      if (!DM.ObjectExist(ObjectType.Table, "PayTerminalLink", "PayTerminalLink"))
        DM.CreateTable("PayTerminalLink");

      // These seventeen procedures are recreated on every run, with no existence checks.
      DM.CreateSP("SelectPayTerminals");
      DM.CreateSP("SelectPayTerminalByID");
      DM.CreateSP("SelectPayTerminalPhysicalList");
      DM.CreateSP("DeletePayTerminalPhysical");
      DM.CreateSP("InsertPayTerminalPhysical");
      DM.CreateSP("UpdatePayTerminalPhysical");
      DM.CreateSP("SelectPayTerminalLogicalByPhysID");
      DM.CreateSP("SelectAvailablePayTerminals");
      DM.CreateSP("SelectPayTerminalLogicalList");
      DM.CreateSP("DeletePayTerminalLogical");
      DM.CreateSP("InsertPayTerminalLogical");
      DM.CreateSP("UpdatePayTerminalLogical");
      DM.CreateSP("SelectPayTerminalLink");
      DM.CreateSP("DeletePayTerminalLink");
      DM.CreateSP("InsertPayTerminalLink");
      DM.CreateSP("UpdatePayTerminalLink");
      DM.CreateSP("SelectPayTerminalLinksAll");

    }
    #endregion UPDATE1492

    #region OPUS60_UPDATE1493
    /// <summary>
    /// Adds DentalCareContractID to existing SeDentalCareContract. 
    /// </summary>
    [OpusDB(1493, OpusAppVer.Opus60, 1493, OPUS.Main.OpusBuild.General)]
    public void Update1493()
    {
        // This runs with no guard, unlike the same column change in Update1478.
        this.DM.UpdateField("SeDentalCareContract", "DentalCareContractID", FieldType.opVarchar, 50, true);
    }
    #endregion UPDATE1493

      #region OPUS60_UPDATE1494
      /// <summary>
      /// Ändrar priset på försäkring till 370 kr
      /// </summary>
      [OpusDB(1494, OpusAppVer.Opus60, 1494, OPUS.Main.OpusBuild.General)]
      public void Update1494()
      {
          // Only the row for this price list and insurance pair gets Rate 370. If no row matches,
          // nothing changes.
          string mySQL = "";
          mySQL += "UPDATE    InsuranceRatesNo\n";
          mySQL += "SET              Rate = 370\n";
          mySQL += "WHERE     (PriceList_GUID = 'feead99c-76c3-4005-9cf1-9a22996406f3') AND (Insurance_GUID = '73e6c9d4-f74a-457f-bba0-a2e4a093fa96')\n";
          MSSQLDM.ExecuteSQL(mySQL);
      }
      #endregion UPDATE1494

      #region Opus60_UPDATE1495
      /// <summary>
      /// No changes.
      /// </summary>
      [OpusDB(1495, OpusAppVer.Opus60, 1495, OPUS.Main.OpusBuild.General)]
      public void Update1495()
      {
      }
      #endregion UPDATE1495
      #region Opus60_UPDATE1496
      /// <summary>
      /// Updaterar databasen. 
      /// </summary>
      [OpusDB(1496, OpusAppVer.Opus62, 1496, OPUS.Main.OpusBuild.General)]
      public void Update1496()
      {
          // These eleven fields are created with no existence checks. The trailing notes on each
          // line are kept as they stand.
          DM.CreateField("SeClaimMessage", "LateReason"); //OpusDB(6500)
          DM.CreateField("SeClaimMessage", "Notes"); //OpusDB(6500)
          DM.CreateField("SeClaimMessage", "LastTreatmentDate");//(OpusDB(6500)
          DM.CreateField("SeClaimMessage", "OriginalClaimID"); //OpusDB(6500)
          DM.CreateField("SeClaimMessage", "CorrectionAuto"); //OpusDB(6510)
          DM.CreateField("SeClaimMessage", "CorrectionFKDR_ID");//OpusDB(6510)
          DM.CreateField("SeClaimMessage", "CorrectionPATDR_ID");//OpusDB(6510)
          DM.CreateField("SeClaimMessage", "CorrectionAmount");//OpusDB(6510)
          DM.CreateField("SeClaimMessage", "ClaimType");
          DM.CreateField("SeClaimMessage", "PaymentResponseMessage_ID");
          DM.CreateField("SeClaimMessage", "PaymentSpecificationNo");

          // The two conversions run after all eleven claim columns exist.
          DM.RunConvert(6500); // add claimtype 1 for all claims
          DM.RunConvert(6510); // add claimtype and move all missing correction info

          // This runs after both conversions and has no WHERE clause. Every SeClaimMessage row
          // ends with ClaimType 1, whatever the conversions wrote.
          MSSQLDM.ExecuteSQL("UPDATE SeClaimMessage SET ClaimType = 1");
          // Three more fields are added to the contract tables, again without guards.
          DM.CreateField("SeDentalCareContract", "CareProviderID");//OpusDB(6540);
          DM.CreateField("SeDentalCareContractMessage", "TeethCount");//OpusDB(6540);
          DM.CreateField("SeDentalCareContractMessage", "UntreatedTeethCount");//OpusDB(6540);
      }
      #endregion UPDATE1496

      #region Opus60_UPDATE1497
      /// <summary>
      /// Removes the old SeDentalCareContract procedures.
      /// </summary>
      [OpusDB(1497,OpusAppVer.Opus62,1497,OPUS.Main.OpusBuild.General)]
      public void Update1497()
      {
          // Each old procedure is removed only if it is present.
          if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertSeDentalCareContract", "InsertSeDentalCareContract"))
              DM.DeleteSP("InsertSeDentalCareContract");

          if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdateSeDentalCareContract", "UpdateSeDentalCareContract"))
              DM.DeleteSP("UpdateSeDentalCareContract");

          if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertSeDentalCareContractDiagnosis", "InsertSeDentalCareContractDiagnosis"))
              DM.DeleteSP("InsertSeDentalCareContractDiagnosis");
      }
      #endregion UPDATE1497

      #region Opus60_UPDATE1498
      /// <summary>
      /// Converts announcement references to actor ids.
      /// </summary>
      [OpusDB(1498,OpusAppVer.Opus62,1498,OPUS.Main.OpusBuild.General)]
      public void Update1498()
      {
          // The field is created without an existence check.
          DM.CreateField("AnnouncementSetting", "NewChildsToEmployee_ID"); 
          string mySql="";
          // This maps in the opposite direction to Update1489. A Company_ID holding
          // BusinessLicenseID 42 becomes that Business row's ActorID, for example 5. The second
          // statement does the same for ProcessEmployee_ID through Employee.
          mySql += " UPDATE AnnouncementSetting SET AnnouncementSetting.Company_ID = Business.ActorID FROM AnnouncementSetting INNER JOIN Business ON AnnouncementSetting.Company_ID = Business.BusinessLicenseID \n";
          mySql += " UPDATE Announcement SET Announcement.ProcessEmployee_ID = Employee.ActorID FROM Announcement INNER JOIN Employee ON Announcement.ProcessEmployee_ID = Employee.EmployeeLicenseID \n";
          MSSQLDM.ExecuteSQL(mySql);

          // Adds predefined setting 213.
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],213,true);
      }
      #endregion UPDATE1498

      #region Opus60_UPDATE1499
      /// <summary>
      /// Recreates the actor views and address procedures and updates zip codes.
      /// </summary>
      [OpusDB(1499, OpusAppVer.Opus62, 1499, OPUS.Main.OpusBuild.General)]
      public void Update1499()
      {
          // Four actor views are recreated and AddressView is removed before the two address
          // procedures are created.
          DM.CreateView("Customer");
          DM.CreateView("Business");
          DM.CreateView("Enterprise");
          DM.CreateView("Guardian");
          DM.DeleteView("AddressView");
          DM.CreateSP("SelectAddressByID");
          DM.CreateSP("SelectAddressByType");

          // The Supply object is built inline and used only for the zip code function.
          new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo }.SpecialFunctionUpdateZipcode();
      }
      #endregion UPDATE1499

      #region Opus60_UPDATE1500
      /// <summary>
      /// Moves phone numbers to MainActor.
      /// </summary>
      [OpusDB(1500, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General)]
      public void Update1500()
      {
          // new small columns in MainActor
          if (!DM.ObjectExist(ObjectType.Column, "MainActor", "Home"))
          {
              DM.CreateField("MainActor", "Home");
              // The fill sits inside the guard, so it runs only when Home is newly created. Each
              // actor gets the DisplayedNumber of its Phone row with PhoneType_ID 2. An actor with
              // no such row gets NULL.
              MSSQLDM.ExecuteSQL("UPDATE MainActor SET Home = (SELECT DisplayedNumber FROM Phone WHERE Actor_ID = ActorID AND PhoneType_ID = 2)");
          }
          if (!DM.ObjectExist(ObjectType.Column, "MainActor", "Work"))
          {
              DM.CreateField("MainActor", "Work");
              // Work, Mobile and Fax follow the same pattern as Home, reading PhoneType_ID 1, 4
              // and 3.
              MSSQLDM.ExecuteSQL("UPDATE MainActor SET Work = (SELECT DisplayedNumber FROM Phone WHERE Actor_ID = ActorID AND PhoneType_ID = 1)");
          }
          if (!DM.ObjectExist(ObjectType.Column, "MainActor", "Mobile"))
          {
              DM.CreateField("MainActor", "Mobile");
              MSSQLDM.ExecuteSQL("UPDATE MainActor SET Mobile = (SELECT DisplayedNumber FROM Phone WHERE Actor_ID = ActorID AND PhoneType_ID = 4)");
          }
          if (!DM.ObjectExist(ObjectType.Column, "MainActor", "Fax"))
          {
              DM.CreateField("MainActor", "Fax");
              MSSQLDM.ExecuteSQL("UPDATE MainActor SET Fax = (SELECT DisplayedNumber FROM Phone WHERE Actor_ID = ActorID AND PhoneType_ID = 3)");
          }

          // views
          DM.CreateView("Customer");
          // The views are rebuilt after the four MainActor columns have been added and filled.
          DM.CreateView("Enterprise");
          DM.CreateView("Guardian");
          DM.CreateView("ClassicPasientCompanyView"); // deprecated
          DM.CreateView("ClassicPasientWorkerView"); // deprecated
          DM.CreateView("Business");
          DM.CreateView("Employee");

          // SPs for Enterprise, Business, Employee, Paitent, SPs for Guardian and Customer
          DM.CreateSP("DeleteEnterprise");
          // The write procedures for the actor types are all recreated on every run.
          DM.CreateSP("UpdateEnterprise");
          DM.CreateSP("InsertEnterprise");
          DM.CreateSP("InsertBusiness");
          DM.CreateSP("UpdateBusiness");
          DM.CreateSP("InsertEmployee");
          DM.CreateSP("UpdateEmployee");
          DM.CreateSP("UpdatePatient");
          DM.CreateSP("InsertPatient");
          DM.CreateSP("InsertGuardian");
          DM.CreateSP("UpdateGuardian");
          DM.CreateSP("DeleteGuardian");
          DM.CreateSP("InsertCustomer");
          DM.CreateSP("UpdateCustomer");
          // Delete Phone view
          DM.DeleteView("PhoneView");
          // The phone views are removed before the Phone table is renamed below.
          DM.DeleteView("PhoneHomeView");
          DM.DeleteView("PhoneWorkView");
          DM.DeleteView("PhoneMobileView");
          DM.DeleteView("PhoneFaxView");

          // select sps
          DM.CreateSP("SelectBusinessDynamicByID");
          // These select procedures are recreated unconditionally.
          DM.CreateSP("SelectEmployeeDynamic");
          DM.CreateSP("SelectEmployeeDynamicByID");
          DM.CreateSP("SelectPatientDynamic");
          DM.CreateSP("SelectPatientDynamicByID");
          DM.CreateSP("SelectSocialInsuranceOfficeDynamic");
          DM.CreateSP("SelectSocialInsuranceOfficeDynamicByID");
          DM.CreateSP("SelectSocialInsuranceDynamic");
          DM.CreateSP("SelectSocialInsuranceDynamicByID");
          DM.CreateSP("SelectSocialServiceDynamic");

          // delete sps and tables
          if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPatientDynamicSwe", "SelectPatientDynamicSwe"))
              DM.DeleteSP("SelectPatientDynamicSwe");

          // Each old phone or patient procedure is removed only if it is present.
          if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPatientDynamicSweByID", "SelectPatientDynamicSweByID"))
              DM.DeleteSP("SelectPatientDynamicSweByID");

          if (DM.ObjectExist(ObjectType.StoredProcedure, "DeletePhone", "DeletePhone"))
              DM.DeleteSP("DeletePhone");

          if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertPhone", "InsertPhone"))
              DM.DeleteSP("InsertPhone");

          if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdatePhone", "UpdatePhone"))
              DM.DeleteSP("UpdatePhone");

          if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPhoneByID", "SelectPhoneByID"))
              DM.DeleteSP("SelectPhoneByID");

          if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPhoneByType", "SelectPhoneByType"))
              DM.DeleteSP("SelectPhoneByType");

          // Any earlier PhoneType_OLD is deleted first, because sp_rename fails when the new name
          // is already taken by another object.
          if (DM.ObjectExist(ObjectType.Table, "PhoneType", "PhoneType"))
          {
              if (DM.ObjectExist(ObjectType.Table, "PhoneType_OLD", "PhoneType_OLD"))
                  DM.DeleteTable("PhoneType_OLD");
              MSSQLDM.ExecuteSQL("EXEC sp_rename 'PhoneType', 'PhoneType_OLD'");
          }

          // Phone is renamed the same way. This must stay after the MainActor fill above, which
          // reads from Phone by that name.
          if (DM.ObjectExist(ObjectType.Table, "Phone", "Phone"))
          {
              if (DM.ObjectExist(ObjectType.Table, "Phone_OLD", "Phone_OLD"))
                  DM.DeleteTable("Phone_OLD");

              MSSQLDM.ExecuteSQL("EXEC sp_rename 'Phone', 'Phone_OLD'");
          }
          // The cleanup conversion runs last, after every rename.
          DM.RunConvert("Convert6200_CleanUp"); // Clean Up
      }
      #endregion UPDATE1500

      #region OPUS60_UPDATE1501
      /// <summary>
      /// Creates SelectHealthFullByPatientID.
      /// </summary>
      [OpusDB(1501, OpusAppVer.Opus60, 1501, OPUS.Main.OpusBuild.General)]
      public void Update1501()
      {
          DM.CreateSP("SelectHealthFullByPatientID");
      }
      #endregion UPDATE1501

      #region OPUS62_UPDATE1502
      /// <summary>
      /// Updaterar tabeller och procedurer i 6500   
      /// </summary>
      [OpusDB(1502, OpusAppVer.Opus62, 1502, OPUS.Main.OpusBuild.General)]
      public void Update1502()
      {
          // Adds, with guards, two fields that Update1496 creates without a check, so a database
          // that already has them skips them here. CorrectionType is added the same way.
          if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PaymentResponseMessage_ID"))
              DM.CreateField("SeClaimMessage", "PaymentResponseMessage_ID");

          if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PaymentSpecificationNo"))
              DM.CreateField("SeClaimMessage", "PaymentSpecificationNo");

          if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "CorrectionType"))
              DM.CreateField("SeClaimMessage", "CorrectionType");
      }
      #endregion UPDATE1502

      #region OPUS60_UPDATE1503
      /// <summary>
      /// No changes.
      /// </summary>
      [OpusDB(1503, OpusAppVer.Opus60, 1503, OPUS.Main.OpusBuild.General)]
      public void Update1503()
      {
      }
      #endregion UPDATE1503
      #region Opus62_UPDATE1504
      /// <summary>
      /// Adds setting 214.
      /// </summary>
      [OpusDB(1504, OpusAppVer.Opus62, 1504, OPUS.Main.OpusBuild.General)]
      public void Update1504()
      {
          // Adds predefined setting 214.
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 214, true);
      }
      #endregion UPDATE1504

      #region Opus62_UPDATE1505
      /// <summary>
      /// Adds DeliveryMessageType to BookingObject.
      /// </summary>
      [OpusDB(1505, OpusAppVer.Opus62, 1505, OPUS.Main.OpusBuild.General)]
      public void Update1505()
      {
          // The column is guarded, but the Booking view is rebuilt on every run.
          if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "DeliveryMessageType"))
              DM.CreateField("BookingObject", "DeliveryMessageType");

          DM.CreateView("Booking");
      }
      #endregion UPDATE1505

      #region Opus62_UPDATE1506
      /// <summary>
      /// Adds error columns to lnkBookingNotification.
      /// </summary>
      [OpusDB(1506, OpusAppVer.Opus62, 1506, OPUS.Main.OpusBuild.General)]
      public void Update1506()
      {
          // The four error columns are each added only if missing. The insert procedure is
          // recreated after them.
          if (!DM.ObjectExist(ObjectType.Column, "lnkBookingNotification", "CallingCardError"))
              DM.CreateField("lnkBookingNotification", "CallingCardError");

          if (!DM.ObjectExist(ObjectType.Column, "lnkBookingNotification", "EmailError"))
              DM.CreateField("lnkBookingNotification", "EmailError");

          if (!DM.ObjectExist(ObjectType.Column, "lnkBookingNotification", "SMSError"))
              DM.CreateField("lnkBookingNotification", "SMSError");

          if (!DM.ObjectExist(ObjectType.Column, "lnkBookingNotification", "ActualNotification"))
              DM.CreateField("lnkBookingNotification", "ActualNotification");

          DM.CreateSP("InsertlnkBookingNotification");
      }
      #endregion UPDATE1506
      #region Opus62_UPDATE1507
      /// <summary>
      /// Adds settings 215 and 216 and MaterialText to Journal.
      /// </summary>
     
      [OpusDB(1507, OpusAppVer.Opus62, 1507, OPUS.Main.OpusBuild.General)]
      public void Update1507()
      {
          // Adds predefined settings 215 and 216, then the Journal column if it is absent.
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 215, true);
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 216, true);
          if (!DM.ObjectExist(ObjectType.Column, "Journal", "MaterialText"))
              DM.CreateField("Journal", "MaterialText");
      }
      #endregion UPDATE1507

      #region Opus62_UPDATE1508
      /// <summary>
      /// Adds columns to EmailSetting.
      /// </summary>

      [OpusDB(1508, OpusAppVer.Opus62, 1508, OPUS.Main.OpusBuild.General)]
      public void Update1508()
      {
          // SenderEmail is copied from Sendername only when the column is newly created, so
          // existing sender addresses are not overwritten on a repeat run.
          if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "SenderEmail"))
          {
              DM.CreateField("EmailSetting", "SenderEmail");
              MSSQLDM.ExecuteSQL("UPDATE EmailSetting SET SenderEmail = Sendername");
          }
          // The remaining three columns are added empty, with no fill.
          if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "SMTPPort"))
              DM.CreateField("EmailSetting", "SMTPPort");

          if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "BCC"))
              DM.CreateField("EmailSetting", "BCC");

          if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "CC"))
              DM.CreateField("EmailSetting", "CC");
      }
      #endregion UPDATE1508   

      #region Opus62_UPDATE1509
      /// <summary>
      /// Adds setting 217.
      /// </summary>

      [OpusDB(1509, OpusAppVer.Opus62, 1509, OPUS.Main.OpusBuild.General)]
      public void Update1509()
      {
          //SMS
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 217, true);
      }
      #endregion UPDATE1509   

      #region Opus62_UPDATE1510
      /// <summary>
      /// Adds permission entity 103.
      /// </summary>

      [OpusDB(1510 , OpusAppVer.Opus62, 1510, OPUS.Main.OpusBuild.General)]
      public void Update1510()
      {
          //SMS
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 103, true);
      }
      #endregion UPDATE1510  

      #region Opus62_UPDATE1511
      /// <summary>
      /// Adds permission entity 104.
      /// </summary>

      [OpusDB(1511 , OpusAppVer.Opus62, 1511, OPUS.Main.OpusBuild.General)]
      public void Update1511()
      {
          //SMS
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 104, true);
      }
      #endregion UPDATE1511  

      #region Opus62_UPDATE1512
      /// <summary>
      /// Creates SelectRecordTextTables.
      /// </summary>

      [OpusDB(1512 , OpusAppVer.Opus62, 1512, OPUS.Main.OpusBuild.General)]
      public void Update1512()
      {
          DM.CreateSP("SelectRecordTextTables");
      }
      #endregion UPDATE1512 

      #region Opus62_UPDATE1513
      /// <summary>
      /// Adds ATB to CostEstimate.
      /// </summary>

      [OpusDB(1513 , OpusAppVer.Opus62, 1513, OPUS.Main.OpusBuild.General)]
      public void Update1513()
      {
          // ATB is added only when it is absent.
          if (!DM.ObjectExist(ObjectType.Column, "CostEstimate", "ATB"))
              DM.CreateField("CostEstimate", "ATB");
      }
      #endregion UPDATE1513

      #region Opus62_UPDATE1514
      /// <summary>
      /// Turns on audit when setting 29 is 4 or 5.
      /// </summary>

      [OpusDB(1514 , OpusAppVer.Opus62, 1514, OPUS.Main.OpusBuild.General)]
      public void Update1514()
      {
          // This reads SettingValue for Setting_ID 29. When it is 4 or 5, Audit is set to '1' on
          // every Ini row. If no RegSetting row exists, the subquery yields NULL, IN is not true,
          // and nothing changes.
          MSSQLDM.ExecuteSQL("if (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 29) IN (4, 5) " +
                             " UPDATE [dbo].[Ini] SET Audit = '1'");
      }
      #endregion UPDATE1514
      #region Opus62_UPDATE1515
      /// <summary>
      /// Adds cost estimate treatment codes and report text.
      /// </summary>

      [OpusDB(1515, OpusAppVer.Opus62, 1515, OPUS.Main.OpusBuild.General)]
      public void Update1515()
      {
          // The foreign key is removed before the four predefined TreatmentCode rows, numbers 106
          // to 109, are added.
          DM.DeleteForeignKey("TreatmentCode", "FK_TreatmentCode_ItemCode_ID"); 
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 106, true);
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 107, true);
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 108, true);
          DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 109, true);

          // Inserts a rptTekster row with RID 0, Type 110 and an empty Overskrift. TypeTekst and
          // Tekst come from resource strings concatenated inside quotes. No existence check comes
          // before the insert.
          MSSQLDM.ExecuteSQL("INSERT INTO rptTekster (RID, [Type], TypeTekst, Overskrift, Tekst) VALUES (0, 110, '" +
              OPUS.DataAccess.Properties.Resources.strCostEstimate_TypeText + "', '', '" +
              OPUS.DataAccess.Properties.Resources.strCostEstimate_Text + "')");
      }
      #endregion UPDATE1515

      #region OpusStartedit_UPDATE1516
      /// <summary>
      /// No changes.
      /// </summary>

      [OpusDB(1516, OpusAppVer.Opus60, 1516, OPUS.Main.OpusBuild.General)]
      public void Update1516()
      {
      }
      #endregion UPDATE1516  
  }
  #endregion OpusUpdate

}
