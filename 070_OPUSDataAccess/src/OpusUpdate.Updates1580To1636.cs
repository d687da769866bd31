/*
 * Applies a run of numbered SQL Server schema and data steps, with each update method here tagged
 * by an OpusDB attribute that carries its step number. Many steps first ask DM.ObjectExist whether
 * a table, column, index or foreign key is present, and only then create, drop or alter it, so a
 * rerun does not repeat the change. Other steps call DM.CreateSP, DM.UpdateField or
 * DM.UpdatePreDefValue without such a check, or send raw SQL through MSSQLDM.ExecuteSQL. Within a
 * step, the order matters: columns come ahead of the indexes and foreign keys built after them,
 * and Permission rows are deleted before their predefined entity is removed.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Windows.Forms;

using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess {
  /// <summary>
  /// En Library/Komponent som gjør operasjoner (oppretter, endre o.l.) på applikasjon sin struktur.
  /// </summary>
  internal partial class OpusUpdate {

    #region Eigenskaper



    #endregion

    #region Oppdateringsfunksjoner

    /// <summary>
    /// Adds six TKassen columns and then four indexes, each only if missing. Every column step runs
    /// before any index step, and each check stands on its own, so a database that already has some
    /// of these objects still gets the rest.
    /// </summary>
    [OpusDB(1580, OpusAppVer.Opus62, 1580, OpusBuild.None)]
    public void Update1580()
    {
      if (!DM.ObjectExist(ObjectType.Column, "TKassen", "BID"))
        DM.CreateField("TKassen", "BID");

      if (!DM.ObjectExist(ObjectType.Column, "TKassen", "PID"))
        DM.CreateField("TKassen", "PID");

      if (!DM.ObjectExist(ObjectType.Column, "TKassen", "CID"))
        DM.CreateField("TKassen", "CID");

      if (!DM.ObjectExist(ObjectType.Column, "TKassen", "RegningGuid"))
        DM.CreateField("TKassen", "RegningGuid");

      if (!DM.ObjectExist(ObjectType.Column, "TKassen", "BehForm"))
        DM.CreateField("TKassen", "BehForm");

      if (!DM.ObjectExist(ObjectType.Column, "TKassen", "Sykdomslistepunkt"))
        DM.CreateField("TKassen", "Sykdomslistepunkt");

      if (!DM.ObjectExist(ObjectType.Index, "TKassen", "IX_TKassen_BID"))
        DM.CreateIndex("TKassen", "IX_TKassen_BID");

      if (!DM.ObjectExist(ObjectType.Index, "TKassen", "IX_TKassen_PID"))
        DM.CreateIndex("TKassen", "IX_TKassen_PID");

      if (!DM.ObjectExist(ObjectType.Index, "TKassen", "IX_TKassen_CID"))
        DM.CreateIndex("TKassen", "IX_TKassen_CID");

      if (!DM.ObjectExist(ObjectType.Index, "TKassen", "IX_TKassen_RegningGuid"))
        DM.CreateIndex("TKassen", "IX_TKassen_RegningGuid");
    }

    /// <summary>
    /// Replaces one exact old service address with a new one in ExternalService.DefaultURL and
    /// RegExternalService.URL. Rows holding any other value keep it, and a second run finds no
    /// matching rows and changes nothing.
    /// </summary>
    [OpusDB(1581, OpusAppVer.Opus62, 1581, OpusBuild.None)]
    public void Update1581()
    {
      // A table check passes the table name twice. The raw UPDATE is sent only when the table
      // exists, because the statement names that table directly.
      if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
      {
        MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL ='https://rg.quavoro.se/webservices/rgws.asmx' WHERE DefaultURL = 'http://risk.quavoro.se/webservices/rgws.asmx';");
      }

      if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
      {
        MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET URL ='https://rg.quavoro.se/webservices/rgws.asmx' WHERE URL = 'http://risk.quavoro.se/webservices/rgws.asmx';");
      }
    }

    /// <summary>
    /// Drops three license columns from Application, each only if present. SelectApplication and
    /// SaveApplication are then recreated after the drops, so they are built against the table
    /// without those columns.
    /// </summary>
    [OpusDB(1582, OpusAppVer.Opus62, 1582, OpusBuild.None)]
    public void Update1582()
    {
      if (DM.ObjectExist(ObjectType.Column, "Application", "LicenseCode"))
        DM.DeleteField("Application", "LicenseCode");

      if (DM.ObjectExist(ObjectType.Column, "Application", "LicenseRegDate"))
        DM.DeleteField("Application", "LicenseRegDate");

      if (DM.ObjectExist(ObjectType.Column, "Application", "LicenseModDate"))
        DM.DeleteField("Application", "LicenseModDate");

      DM.CreateSP("SelectApplication");
      DM.CreateSP("SaveApplication");
    }

    /// <summary>
    /// Adding a NOT NULL BIT column with DEFAULT 0 through raw SQL fills every existing row with 0.
    /// The step is skipped when the table is absent or the column is already there, so a rerun does
    /// nothing.
    /// </summary>
    [OpusDB(1583, OpusAppVer.Opus62, 1583, OpusBuild.None)]
    public void Update1583()
    {
      if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService") && !DM.ObjectExist(ObjectType.Column, "RegExternalService", "TestMode"))
      {
        MSSQLDM.ExecuteSQL("ALTER TABLE RegExternalService ADD TestMode BIT NOT NULL DEFAULT 0;");
      }
    }

    /// <summary>
    /// Creates NoBehForm and lnkBetalingEDI only where each is missing. A table that already exists
    /// keeps its rows and shape.
    /// </summary>
    [OpusDB(1584, OpusAppVer.Opus62, 1584, OpusBuild.None)]
    public void Update1584()
    {
      if (!DM.ObjectExist(ObjectType.Table, "NoBehForm", "NoBehForm"))
        DM.CreateTable("NoBehForm");

      if (!DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI"))
        DM.CreateTable("lnkBetalingEDI");
    }

    /// <summary>
    /// Adds Medicament.Active if it is missing. InsertMedicament and UpdateMedicament are then
    /// recreated on every run of this step, whether or not the column was new.
    /// </summary>
    [OpusDB(1585, OpusAppVer.Opus62, 1585, OpusBuild.None)]
    public void Update1585()
    {
      if (!DM.ObjectExist(ObjectType.Column, "Medicament", "Active"))
        DM.CreateField("Medicament", "Active");

      DM.CreateSP("InsertMedicament");
      DM.CreateSP("UpdateMedicament");
    }

    /// <summary>
    /// Reshapes NoNAV0807: creates it if missing, drops Field_7_1, sets Field_1_2 to varchar(12),
    /// adds Employee_ID and its foreign key, converts a list of date fields to smalldatetime, and
    /// finally recreates InsertRecord. Each field change is guarded, so an absent field is skipped
    /// rather than altered.
    /// </summary>
    [OpusDB(1586, OpusAppVer.Opus62, 1586, OpusBuild.None)]
    public void Update1586()
    {
      if (!DM.ObjectExist(ObjectType.Table, "NoNAV0807", "NoNAV0807"))
        DM.CreateTable("NoNAV0807");
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_7_1"))
        DM.DeleteField("NoNAV0807", "Field_7_1");

      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_1_2"))
        DM.UpdateField("NoNAV0807", "Field_1_2", FieldType.opVarchar, 12);

      // Keep this column step ahead of the foreign key step below, so that Employee_ID is present
      // when FK_NoNAV0807_Employee_ID is created.
      if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Employee_ID"))
        DM.CreateField("NoNAV0807", "Employee_ID");

      if (!DM.ObjectExist(ObjectType.ForeignKey, "NoNAV0807", "FK_NoNAV0807_Employee_ID"))
        DM.CreateForeignKey("NoNAV0807", "FK_NoNAV0807_Employee_ID");
      
      // Each field from here on is converted to smalldatetime only if it exists. A missing field
      // is skipped on its own and does not stop the rest of the list.
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_2_6_2"))
        DM.UpdateField("NoNAV0807", "Field_2_6_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_2_7"))
        DM.UpdateField("NoNAV0807", "Field_2_7", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_2_8_1"))
        DM.UpdateField("NoNAV0807", "Field_2_8_1", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_2_8_2"))
        DM.UpdateField("NoNAV0807", "Field_2_8_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_3_1_1"))
        DM.UpdateField("NoNAV0807", "Field_3_1_1", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_3_1_2"))
        DM.UpdateField("NoNAV0807", "Field_3_1_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_1a_1"))
        DM.UpdateField("NoNAV0807", "Field_4_1a_1", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_1a_2"))
        DM.UpdateField("NoNAV0807", "Field_4_1a_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_1b_1"))
        DM.UpdateField("NoNAV0807", "Field_4_1b_1", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_1b_2"))
        DM.UpdateField("NoNAV0807", "Field_4_1b_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_2_1"))
        DM.UpdateField("NoNAV0807", "Field_4_2_1", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_2_2"))
        DM.UpdateField("NoNAV0807", "Field_4_2_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_3_1"))
        DM.UpdateField("NoNAV0807", "Field_4_3_1", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_3_2"))
        DM.UpdateField("NoNAV0807", "Field_4_3_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_4_2"))
        DM.UpdateField("NoNAV0807", "Field_4_4_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_4_4_3"))
        DM.UpdateField("NoNAV0807", "Field_4_4_3", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_7_2"))
        DM.UpdateField("NoNAV0807", "Field_7_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_8_2"))
        DM.UpdateField("NoNAV0807", "Field_8_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_8_6"))
        DM.UpdateField("NoNAV0807", "Field_8_6", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_8_8_1"))
        DM.UpdateField("NoNAV0807", "Field_8_8_1", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_8_8_2"))
        DM.UpdateField("NoNAV0807", "Field_8_8_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_8_13_1"))
        DM.UpdateField("NoNAV0807", "Field_8_13_1", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_8_13_2"))
        DM.UpdateField("NoNAV0807", "Field_8_13_2", FieldType.opSmallDateTime);
      
      if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_C_10"))
        DM.UpdateField("NoNAV0807", "Field_C_10", FieldType.opSmallDateTime);
      
      // InsertRecord is recreated last, after every column change above it.
      DM.CreateSP("InsertRecord");
    }
    
    /// <summary>
    /// Sets Address1 and Address2 to varchar(50) in both CustomerHistory and Announcement. There is
    /// no existence check, so both tables and all four columns are expected to be present.
    /// </summary>
    [OpusDB(1587, OpusAppVer.Opus62, 1587, OpusBuild.None)]
    public void Update1587()
    {
      DM.UpdateField("CustomerHistory", "Address1", FieldType.opVarchar, 50);
      DM.UpdateField("CustomerHistory", "Address2", FieldType.opVarchar, 50);
      DM.UpdateField("Announcement", "Address1", FieldType.opVarchar, 50);
      DM.UpdateField("Announcement", "Address2", FieldType.opVarchar, 50);
    }

    [OpusDB(1588, OpusAppVer.Opus62, 1588, OpusBuild.None)]
    public void Update1588()
    {
      // This adds TestMode again through the field definition, for databases where step 1583 did
      // not add it. Like step 1583, it does nothing where the table is missing or the column is
      // already there.
      if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService") && !DM.ObjectExist(ObjectType.Column, "RegExternalService", "TestMode"))
        DM.CreateField("RegExternalService", "TestMode");
    }

    /// <summary>
    /// Sets NoNAVResponseMessage.MessageGUID to varchar(50). This step and the next are tagged
    /// OpusAppVer.Opus70, while the other steps here carry Opus62.
    /// </summary>
    [OpusDB(1589, OpusAppVer.Opus70, 1589, OpusBuild.None)]
    public void Update1589()
    {
      DM.UpdateField("NoNAVResponseMessage", "MessageGUID", FieldType.opVarchar, 50);
    }

    [OpusDB(1590, OpusAppVer.Opus70, 1590, OpusBuild.None)]
    public void Update1590()
    {
      if (!DM.ObjectExist(ObjectType.Column, "TKassen", "EDIDato"))
        DM.CreateField("TKassen", "EDIDato");
    }

    /// <summary>
    /// The column is created, if missing, before the UPDATE below writes to it, so the raw SQL
    /// always finds Account.Active.
    /// </summary>
    [OpusDB(1591, OpusAppVer.Opus62, 1591, OpusBuild.None)]
    public void Update1591()
    {
      if (!DM.ObjectExist(ObjectType.Column, "Account", "Active"))
        DM.CreateField("Account", "Active");

      // Only the account whose InternNo is 701 is set inactive. Every other account keeps the
      // Active value it already has.
      MSSQLDM.ExecuteSQL("UPDATE dbo.Account SET Active = 0 WHERE InternNo = 701");
    }

    /// <summary>
    /// Changes DisplayFields only for rows whose ServiceName matches exactly, and only when the
    /// ExternalService table exists.
    /// </summary>
    [OpusDB(1592, OpusAppVer.Opus62, 1592, OpusBuild.None)]
    public void Update1592()
    {
      if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
      {
        MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 543 WHERE ServiceName = 'Praktikertjänst';");
      }
    }

    [OpusDB(1593, OpusAppVer.Opus62, 1593, OpusBuild.None)]
    public void Update1593()
    {
      // Both NoNAV0807 fields are resized to varchar(20) without existence checks.
      DM.UpdateField("NoNAV0807", "Field_C_5", FieldType.opVarchar, 20);
      DM.UpdateField("NoNAV0807", "Field_C_8", FieldType.opVarchar, 20);

      // For every Journal row with Kode 22910, resets Fakturert to 0 and clears Hon to NULL. Rows
      // with other codes are untouched.
      MSSQLDM.ExecuteSQL("UPDATE dbo.Journal SET Fakturert = 0, Hon = NULL WHERE Kode = 22910");

    }

    /// <summary>
    /// Turns TestMode on for every row of RegExternalService, since there is no WHERE clause. Both
    /// the table and the column are checked first because the raw UPDATE names them directly.
    /// </summary>
    [OpusDB(1594, OpusAppVer.Opus62, 1594, OpusBuild.None)]
    public void Update1594()
    {
      if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService") && DM.ObjectExist(ObjectType.Column, "RegExternalService", "TestMode"))
      {
        MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET TestMode = 1;");
      }
    }
    
    /// <summary>
    /// The constraint is dropped with raw SQL only when DM reports it present, so the ALTER never
    /// runs against a missing key.
    /// </summary>
    [OpusDB(1595, OpusAppVer.Opus62, 1595, OpusBuild.None)]
    public void Update1595()
    {
      if (DM.ObjectExist(ObjectType.ForeignKey, "lnkBookingTreatment", "FK_lnkBookingTreatment_PriceList_GUID"))
        MSSQLDM.ExecuteSQL("ALTER TABLE lnkBookingTreatment DROP FK_lnkBookingTreatment_PriceList_GUID ");
    }

    /// <summary>
    /// Rebuilds lnkBetalingEDI. Any existing table is dropped together with its rows, and
    /// CreateTable then runs whether or not a drop took place, so the table ends up freshly created
    /// from its definition.
    /// </summary>
    [OpusDB(1596, OpusAppVer.Opus62, 1596, OpusBuild.None)]
    public void Update1596()
    {
      if (DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI"))
        MSSQLDM.ExecuteSQL("DROP TABLE lnkBetalingEDI ");

      DM.CreateTable("lnkBetalingEDI");
    }

    /// <summary>
    /// The body is empty, so running this step makes no database change.
    /// </summary>
    [OpusDB(1597, OpusAppVer.Opus62, 1597, OpusBuild.None)]
    public void Update1597()
    { }

    [OpusDB(1598, OpusAppVer.Opus62, 1598, OpusBuild.None)]
    public void Update1598()
    { }

    [OpusDB(1599, OpusAppVer.Opus62, 1599, OpusBuild.None)]
    public void Update1599()
    { }

    /// <summary>
    /// Creates NoNAVResponseMessage only if it is missing. Steps 1589 and 1602 alter fields of this
    /// same table.
    /// </summary>
    [OpusDB(1600, OpusAppVer.Opus62, 1600, OpusBuild.None)]
    public void Update1600()
    {
      if (!DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
        DM.CreateTable("NoNAVResponseMessage");
    }

    [OpusDB(1601, OpusAppVer.Opus62, 1601, OpusBuild.None)]
    public void Update1601()
    { }

    /// <summary>
    /// Sets ExternalMessageTypeId to varchar(50), then tries to give NoNAVResponseMessageGUID a
    /// newid() default.
    /// </summary>
    [OpusDB(1602, OpusAppVer.Opus62, 1602, OpusBuild.None)]
    public void Update1602()
    {
      DM.UpdateField("NoNAVResponseMessage", "ExternalMessageTypeId", FieldType.opVarchar, 50);

      try
      {
        // The empty catch lets the step finish when this ALTER fails, for example when a
        // constraint with this name already exists from an earlier run.
        MSSQLDM.ExecuteSQL("ALTER TABLE NoNAVResponseMessage ADD CONSTRAINT NoNAVResponseMessageGUID DEFAULT newid() FOR NoNAVResponseMessageGUID");
      }
      catch { }
    }

    
    /// <summary>
    /// Creates the two communication tables, each only if missing. Step 1605 then sizes their
    /// content columns.
    /// </summary>
    [OpusDB(1604, OpusAppVer.Opus62, 1604, OpusBuild.None)]
    public void Update1604()
    {
      if (!DM.ObjectExist(ObjectType.Table, "CommunicationTemplate", "CommunicationTemplate"))
        DM.CreateTable("CommunicationTemplate");

      if (!DM.ObjectExist(ObjectType.Table, "DentalRecordCommunicationItem", "DentalRecordCommunicationItem"))
        DM.CreateTable("DentalRecordCommunicationItem");
   }

    /// <summary>
    /// Sets both content columns to varbinary(8000) unconditionally. Step 1610 may change them
    /// again, depending on the server version.
    /// </summary>
    [OpusDB(1605, OpusAppVer.Opus62, 1605, OpusBuild.None)]
    public void Update1605()
    {
      DM.UpdateField("CommunicationTemplate", "TemplateContent", FieldType.opVarbinary, 8000);
      DM.UpdateField("DentalRecordCommunicationItem", "CommunicationContent", FieldType.opVarbinary, 8000);
    }

    /// <summary>
    /// Registers a predefined PermissionEntity row keyed by the integer value of an Entity member.
    /// Several later steps repeat this call for other members.
    /// </summary>
    [OpusDB(1606, OpusAppVer.Opus62, 1606, OpusBuild.None)]
    public void Update1606()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_Query, true);
    }

    [OpusDB(1607, OpusAppVer.Opus62, 1607, OpusBuild.None)]
    public void Update1607()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_QueryConcerningPatient, true);
    }

    [OpusDB(1608, OpusAppVer.Opus62, 1608, OpusBuild.None)]
    public void Update1608()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_QueryConcerningFinancials, true);
    }

    /// <summary>
    /// Sets TransReg.AnsvarID to bigint. This step is tagged OpusBuild.General, where most steps
    /// here carry OpusBuild.None.
    /// </summary>
    [OpusDB(1609, OpusAppVer.Opus62, 1609, OPUS.Main.OpusBuild.General)]
    public void Update1609()
    {
      DM.UpdateField("TransReg", "AnsvarID", FieldType.opBigInt, true);
    }

    [OpusDB(1610, OpusAppVer.Opus62, 1610, OpusBuild.None)]
    public void Update1610()
    {
      // Update fields of type varbinary for SQL server 2005 / 2008
      bool NeedUpdate = false;
      String ErrMsg = "";
      int Rows = 0;

      // @@microsoftversion keeps the major version in its highest byte, so the integer division by
      // 0x01000000 returns only that number. For example, 0x0A000640 would give 10.
      DataSet Ds = MSSQLDM.ExecuteSQLAdapter("select @@microsoftversion / 0x01000000 AS Version", ref Rows, ref ErrMsg);

      // If the query returns no table or no row, NeedUpdate stays false and the columns keep the
      // size step 1605 gave them. The value is compared as text, so only exactly "10" or "9"
      // selects the update.
      if((Ds.Tables.Count>0) && (Ds.Tables[0].Rows.Count>0))
      {
        if (Ds.Tables[0].Rows[0]["Version"].ToString() == "10") // SQL Server 2008
          NeedUpdate = true;
        else if (Ds.Tables[0].Rows[0]["Version"].ToString() == "9") // SQL Server 2005
          NeedUpdate = true;
        else
          NeedUpdate = false;
      }

      // Only on those two versions are both content columns altered again, with length 0 in place
      // of the 8000 set by step 1605.
      if(NeedUpdate)
      {
        DM.UpdateField("CommunicationTemplate", "TemplateContent", FieldType.opVarbinary, 0);
        DM.UpdateField("DentalRecordCommunicationItem", "CommunicationContent", FieldType.opVarbinary, 0);
      }
    }

    [OpusDB(1611, OpusAppVer.Opus62, 1611, OpusBuild.None)]
    public void Update1611()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_PR, true);
    }

    [OpusDB(1612, OpusAppVer.Opus62, 1612, OpusBuild.None)]
    public void Update1612()
    {
      DM.CreateSP("SelectBookingModelDynamicByID");
    }

    [OpusDB(1613, OpusAppVer.Opus62, 1613, OpusBuild.None)]
    public void Update1613()
    {
      DM.UpdateField("MaterialItem", "Amount", FieldType.opVarchar, 5, true);
    }

    /// <summary>
    /// Replaces one permission entity with another. The new entity is registered first, then every
    /// Permission row for the old entity is deleted, and only then is the old predefined value
    /// removed, so no Permission row still refers to it.
    /// </summary>
    [OpusDB(1614, OpusAppVer.Opus62, 1614, OpusBuild.None)]
    public void Update1614()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_QueryPerformanceFinancial, true);
      String Sql = "DELETE FROM Permission WHERE PermissionEntity_ID IN (";
      // The IN list holds one id, the integer value of ep_TreatmentListFinancial, written into the
      // SQL text.
      Sql += ((int)Entity.ep_TreatmentListFinancial).ToString() + ")";
      MSSQLDM.ExecuteSQL(Sql);
      DM.DeletePreDefValue("PermissionEntity", (int)Entity.ep_TreatmentListFinancial);
    }

    /// <summary>
    /// Applies the same change to both MaterialItem and MaterialRegister: ArticleNumber,
    /// ArticleName and PrintOutText become varchar(50).
    /// </summary>
    [OpusDB(1615, OpusAppVer.Opus62, 1615, OpusBuild.None)]
    public void Update1615()
    {
      DM.UpdateField("MaterialItem", "ArticleNumber", FieldType.opVarchar, 50, true);
      DM.UpdateField("MaterialItem", "ArticleName", FieldType.opVarchar, 50, true);
      DM.UpdateField("MaterialItem", "PrintOutText", FieldType.opVarchar, 50, true);

      DM.UpdateField("MaterialRegister", "ArticleNumber", FieldType.opVarchar, 50, true);
      DM.UpdateField("MaterialRegister", "ArticleName", FieldType.opVarchar, 50, true);
      DM.UpdateField("MaterialRegister", "PrintOutText", FieldType.opVarchar, 50, true);
    }

    [OpusDB(1616, OpusAppVer.Opus62, 1616, OPUS.Main.OpusBuild.General)]
    public void Update1616()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_AdvFinInvoice, true);
    }
    
    [OpusDB(1617, OpusAppVer.Opus62, 1617, OpusBuild.None)]
    public void Update1617()
    {
      // Nytt felt for prioritering av employee i mobil applikasjonen.
      if (!DM.ObjectExist(ObjectType.Column, "lnkEmployeeResource", "Priority"))
        DM.CreateField("lnkEmployeeResource", "Priority");
      
      // Nye SP'er for mobil applikasjonen/ Tjenestene.
      DM.CreateSP("SelectEmployeeResourceByEmployeeID");
      
      DM.CreateSP("InsertEmployeeResource");
      
      DM.CreateSP("UpdateEmployeeResource");
    }
    
    [OpusDB(1618, OpusAppVer.Opus62, 1618, OpusBuild.None)]
    public void Update1618()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_Material, true);
    }
    

    /// <summary>
    /// Adds OutputFile2 through OutputFile6 to FileEcoExport, each checked on its own, so a
    /// database that has some of them gets only the missing ones.
    /// </summary>
    [OpusDB(1620, OpusAppVer.Opus62, 1620, OpusBuild.None)]
    public void Update1620()
    {
      if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile2"))
        DM.CreateField("FileEcoExport", "OutputFile2");
      
      if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile3"))
        DM.CreateField("FileEcoExport", "OutputFile3");

      if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile4"))
        DM.CreateField("FileEcoExport", "OutputFile4");

      if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile5"))
        DM.CreateField("FileEcoExport", "OutputFile5");

      if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile6"))
        DM.CreateField("FileEcoExport", "OutputFile6");
    }

    [OpusDB(1621, OpusAppVer.Opus62, 1621, OpusBuild.None)]
    public void Update1621()
    {
      // Nye rettigheter for Lagerbevegelse og dens underrettigheter.
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_Material, true);
      // Sets bit 0 on each non-zero ep_Material Permission value that lacks it. Permission | 1
      // equals Permission only when bit 0 is already set, so 6 gives 7, passes NOT IN, and becomes
      // 7, while 7 gives 7 and is excluded. Rows at 0 stay at 0, and a rerun matches nothing.
      MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = (Permission + 1) WHERE  permissionentity_id = " + ((int)Entity.ep_Material).ToString() 
        + " AND Permission NOT IN (Permission | 1) AND Permission != 0;");
    }
    
    
    [OpusDB(1623, OpusAppVer.Opus62, 1623, OpusBuild.None)]
    public void Update1623()
    {
      // Renames the PermissionEntityGroup row with ID 13. Where no such row exists, the UPDATE
      // simply changes nothing.
      MSSQLDM.ExecuteSQL("UPDATE PermissionEntityGroup SET Name = 'Folkeregistersøk' WHERE  PermissionEntityGroupID = 13");
    }
    
    
    /// <summary>
    /// Follows the same order as step 1614: register ep_DentalRecordFinancialView, delete every
    /// Permission row for ep_DentalRecordFinancial, then remove that entity's predefined value.
    /// </summary>
    [OpusDB(1625, OpusAppVer.Opus62, 1625, OpusBuild.None)]
    public void Update1625()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_DentalRecordFinancialView, true);
      String Sql = "DELETE FROM Permission WHERE PermissionEntity_ID IN (";
      Sql += ((int)Entity.ep_DentalRecordFinancial).ToString() + ")";
      MSSQLDM.ExecuteSQL(Sql);
      DM.DeletePreDefValue("PermissionEntity", (int)Entity.ep_DentalRecordFinancial);
    }

    [OpusDB(1626, OpusAppVer.Opus62, 1626, OpusBuild.None)]
    public void Update1626()
    {
      // GetHashCode on an int returns the int itself, so the SQL gets the entity's numeric id.
      // Every Permission row for that entity is set to 192, replacing its earlier value.
      MSSQLDM.ExecuteSQL(String.Format("UPDATE Permission SET Permission = 192 WHERE PermissionEntity_ID = {0}", ((int)Entity.ep_QueryPerformanceFinancial).GetHashCode()));
    }
    
    /// <summary>
    /// Adds TKassen.KredittGuid and then its index, each only if missing, with the column step kept
    /// ahead of the index step.
    /// </summary>
    [OpusDB(1627, OpusAppVer.Opus62, 1627, OpusBuild.None)]
    public void Update1627()
    {
      if(!DM.ObjectExist(ObjectType.Column, "TKassen", "KredittGuid"))
        DM.CreateField("TKassen", "KredittGuid");

      if (!DM.ObjectExist(ObjectType.Index, "TKassen", "IX_TKassen_KredittGuid"))
        DM.CreateIndex("TKassen", "IX_TKassen_KredittGuid");
    }
    
    
    
    [OpusDB(1630, OpusAppVer.Opus62, 1630, OpusBuild.None)]
    public void Update1630()
    {
      // Registers ep_CarePerformer, then overwrites every Permission row for it with 192, as step
      // 1626 does for its entity.
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_CarePerformer, true);
      MSSQLDM.ExecuteSQL(String.Format("UPDATE Permission SET Permission = 192 WHERE PermissionEntity_ID = {0}", ((int)Entity.ep_CarePerformer).GetHashCode()));
    }
    
    [OpusDB(1631, OpusAppVer.Opus62, 1631, OpusBuild.None)]
    public void Update1631()
    {
      // Adds Parent_PreblockID if missing. UpdatePreblock and InsertPreblock are then recreated on
      // every run.
      if(!DM.ObjectExist(ObjectType.Column, "Preblock", "Parent_PreblockID"))  
        DM.CreateField("Preblock", "Parent_PreblockID");
      
      DM.CreateSP("UpdatePreblock");
      DM.CreateSP("InsertPreblock"); 
    }
    
    [OpusDB(1632, OpusAppVer.Opus62, 1632, OpusBuild.None)]
    public void Update1632()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_Employee, true);
    }
    
    [OpusDB(1633, OpusAppVer.Opus62, 1633, OpusBuild.None)]
    public void Update1633()
    {
      // The subquery is correlated on Betaling.ID, so Type becomes 50 only for Betaling rows that
      // have at least one lnkBetalingEDI row with a matching BetalingID. All other Betaling rows
      // keep their Type.
      MSSQLDM.ExecuteSQL("UPDATE Betaling SET Type = 50 WHERE (ID IN (SELECT BetalingID FROM lnkBetalingEDI WHERE (BetalingID = Betaling.ID)))");
    }
    
    [OpusDB(1634, OpusAppVer.Opus62, 1634, OpusBuild.None)]
    public void Update1634()
    {
    }
    
    
    [OpusDB(1636, OpusAppVer.Opus62, 1636, OpusBuild.None)]
    public void Update1636()
    {
       // Registers two permission entities in one step, with the same call the single-entity steps
       // use.
       DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_CarePerformerPerformanceCredit, true);
       DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ep_CarePerformerPerformanceDebit, true);
     }
    #endregion

    [OpusDB(1635, OpusAppVer.Opus62, 1635, OpusBuild.None)]
    public void Update1635()
    {
      // Registers one predefined Setting value. The steps from here to the end of the class are
      // declared after the region, each tagged with its own step number.
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.SyncDBRequirePW, true);  
    }

    [OpusDB(1629, OpusAppVer.Opus62, 1629, OpusBuild.None)]
    public void Update1629()
    {
      // Registers three password-rule settings. Update1628 makes the same three calls after its
      // column and procedure work.
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserMandatoryChangePasswordDays, true);
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserMinLengthPassword, true);
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.UserCheckRuleAgainstLastUsedPasswords, true);
    }

    [OpusDB(1628, OpusAppVer.Opus62, 1628, OpusBuild.None)]
    public void Update1628()
    {
      // Adds the two password columns when missing, then recreates the external-user and user
      // procedures after the columns are in place, and registers the three settings that step 1629
      // also registers.
      if(!DM.ObjectExist(ObjectType.Column, "ExternalUser", "PasswordExpires"))
        DM.CreateField("ExternalUser", "PasswordExpires");
      
      if(!DM.ObjectExist(ObjectType.Column, "User", "ForceUpdatePassword"))
        DM.CreateField("User", "ForceUpdatePassword");
      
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

    [OpusDB(1624, OpusAppVer.Opus62, 1624, OpusBuild.None)]
    public void Update1624()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.ePBMemoryOperatorLogon, true);
    }

    [OpusDB(1622, OpusAppVer.Opus62, 1622, OpusBuild.None)]
    public void Update1622()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.EdiRefreshableTimePeriod, true);
    }

    [OpusDB(1619, OpusAppVer.Opus62, 1619, OpusBuild.None)]
    public void Update1619()
    {
      DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSettings.CliPeriodicPrimeThreshold, true);
    }

    [OpusDB(1603, OpusAppVer.Opus62, 1603, OpusBuild.None)]
    public void Update1603()
    {
      // Builds a Supply for the login's database culture and gives it the same LoginInfo that
      // MSSQLDM holds. That assignment comes before SpecialFunctionUpdateSocialInsurance is called
      // with AllOptions.
      Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
      sup.LoginInfo = MSSQLDM.LoginInfo; 
      sup.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.AllOptions);
    }
  }
}
