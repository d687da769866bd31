using System;
using System.Text;
using System.Data;

using OPUS.DataAccess.Util;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
   internal partial class OpusUpdate
   {
      #region Update62


      #region Update1681
      /// <summary>
      /// Flyttat LANVIVIO Web Service till en ny struktur.
      /// </summary>
      [OpusDB(1681, OpusAppVer.Opus62, 1681)]
      public void Update1681()
      {
         //kontrollera om ExternalService finns
         if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
         {
            //Uppdatera namn på Riskgruppering
            this.MSSQLDM.ExecuteSQL("UPDATE ExternalService " +
            "SET ServiceName = 'LANVIVIO Riskgruppering', Description = 'Drataren Riskgruppering Web Service' " +
            "WHERE ExternalServiceGUID = 'FD5CF748-5E5D-4C30-870E-D7AC6CCCB592';");

            //Uppdatera namn på Quavoro
            this.MSSQLDM.ExecuteSQL("UPDATE ExternalService " +
            "SET ServiceName = 'Quavoro', Description = 'Drataren Quavoro Web Service' " +
            "WHERE ExternalServiceGUID = '00F0723A-67BC-418B-A6D5-9AEB0B3A24A6';");

            //Uppdatera namn på Ekonomi
            this.MSSQLDM.ExecuteSQL("UPDATE ExternalService " +
            "SET ServiceName = 'LANVIVIO Ekonomi', Description = 'Drataren Ekonomi Web Service' " +
            "WHERE ExternalServiceGUID = '63F0B737-3B93-4A61-B91E-7A4B7C84DC5D';");
         }
      }
      #endregion

      #region Update1682
      /// <summary>
      /// Ny SP för att hämta lista med namn på arbetstidskataloger.
      /// </summary>
      [OpusDB(1682, OpusAppVer.Opus62, 1682)]
      public void Update1682()
      {
         // Procedures are recreated without an existence check, unlike the column and table
         // additions in the other steps.
         DM.CreateSP("SelectWorkPeriodList");
         DM.CreateSP("SelectWorkPeriodDynamic");
      }
      #endregion

      #region Update1683

      [OpusDB(1683, OpusAppVer.Opus62, 1683)]
      public void Update1683()
      {
         //lagt till kolumn LockedByPatient i Journal
         if (!DM.ObjectExist(ObjectType.Column, "Journal", "LockedByPatient"))
         {
            // Every addition is guarded by an existence check, so a database that already has the
            // column or table passes through unchanged.
            DM.CreateField("Journal", "LockedByPatient");
         }
         //Tabell som handlar om att låsa journalen
         if (!DM.ObjectExist(ObjectType.Table, "JrLocked", "JrLocked"))
         {
            DM.CreateTable("JrLocked");
         }
      }
      #endregion

      #region Update1685
      /// <summary>
      /// Låsning av kort
      /// </summary>
      [OpusDB(1685, OpusAppVer.Opus62, 1685)]
      public void Update1685()
      {
         //Lägger till kolumn Locked i CustomerActor
         if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "Locked"))
         {
            DM.CreateField("CustomerActor", "Locked");
         }

         // The view is rebuilt after Locked has been added to CustomerActor, so it is created
         // against the current column set.
         DM.CreateView("Customer");

         //skapa SPn om dem inte finns
         DM.CreateSP("InsertPatient");
         // The procedures are recreated after the column and view changes above.
         DM.CreateSP("UpdatePatient");
         DM.CreateSP("SelectCustomer");
         DM.CreateSP("InsertCustomer");
         DM.CreateSP("UpdateCustomer");

         //Lägg till behörighetsentitet
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.PermissionLockCustomer.GetHashCode(), true);

         //Sätt alla behörigheterna för alla admins - 32
         this.MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = 32 " +
             "WHERE PermissionEntity_ID = " + Entity.PermissionLockCustomer.GetHashCode() +
             " AND UserGroup_GUID = '{43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC}'");

      }
      #endregion

      #region Update1686
      /// <summary>
      /// Låsning av Journal
      /// </summary>
      [OpusDB(1686, OpusAppVer.Opus62, 1686)]
      public void Update1686()
      {
         //skapat kolumn TakstIDRef i Journlocked
         if (!DM.ObjectExist(ObjectType.Column, "JrLocked", "TakstIDRef"))
         {
            // JrLocked is created in Update1683, and this step depends on that table being there.
            DM.CreateField("JrLocked", "TakstIDRef");
         }
         // skapat index IX_JrLocked_ID i Journlocked på DentalRecord_Id
         if (!DM.ObjectExist(ObjectType.Index, "JrLocked", "IX_DentalRecord_ID"))
         {
            // The existence check uses the index name, so an index created under another name is
            // not detected.
            DM.CreateIndex("JrLocked", "IX_DentalRecord_ID");
         }
      }
      #endregion

      #region Update1687

      /// <summary>
      /// Bug nr 10405 - nya kolumner i CustomerHistory-tabellen.
      /// </summary>
      [OpusDB(1687, OpusAppVer.Opus62, 1687)]
      public void Update1687()
      {
         //lägg till kolumnerna PhoneHome, PhoneWork, PhoneMobile och PhoneFax i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "PhoneHome"))
         {
            // Each column is checked on its own, so a partly updated table gets only the columns
            // it lacks.
            DM.CreateField("CustomerHistory", "PhoneHome");
         }
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "PhoneWork"))
         {
            DM.CreateField("CustomerHistory", "PhoneWork");
         }
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "PhoneMobile"))
         {
            DM.CreateField("CustomerHistory", "PhoneMobile");
         }
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "PhoneFax"))
         {
            DM.CreateField("CustomerHistory", "PhoneFax");
         }
         //lägg till EconomicResp_ID i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "EconomicResp_ID"))
         {
            DM.CreateField("CustomerHistory", "EconomicResp_ID");
         }
         //lägg till ShowPhone_ID i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "ShowPhone_ID"))
         {
            DM.CreateField("CustomerHistory", "ShowPhone_ID");
         }
         //lägg till Guardian1Actor_ID i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1Actor_ID"))
         {
            DM.CreateField("CustomerHistory", "Guardian1Actor_ID");
         }
         //lägg till Guardian1PersonalNo i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PersonalNo"))
         {
            DM.CreateField("CustomerHistory", "Guardian1PersonalNo");
         }
         //lägg till Guardian1FirstName i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1FirstName"))
         {
            DM.CreateField("CustomerHistory", "Guardian1FirstName");
         }
         //lägg till Guardian1LastName i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1LastName"))
         {
            DM.CreateField("CustomerHistory", "Guardian1LastName");
         }
         //lägg till Guardian1Address1 i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1Address1"))
         {
            DM.CreateField("CustomerHistory", "Guardian1Address1");
         }
         //lägg till Guardian1Address2 i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1Address2"))
         {
            DM.CreateField("CustomerHistory", "Guardian1Address2");
         }
         //lägg till Guardian1City i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1City"))
         {
            DM.CreateField("CustomerHistory", "Guardian1City");
         }
         //lägg till Guardian1PostalCode i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PostalCode"))
         {
            DM.CreateField("CustomerHistory", "Guardian1PostalCode");
         }
         //lägg till Guardian1PhoneHome i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PhoneHome"))
         {
            DM.CreateField("CustomerHistory", "Guardian1PhoneHome");
         }
         //lägg till Guardian1PhoneWork i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PhoneWork"))
         {
            DM.CreateField("CustomerHistory", "Guardian1PhoneWork");
         }
         //lägg till Guardian2Actor_ID i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2Actor_ID"))
         {
            DM.CreateField("CustomerHistory", "Guardian2Actor_ID");
         }
         //lägg till Guardian2PersonalNo i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PersonalNo"))
         {
            DM.CreateField("CustomerHistory", "Guardian2PersonalNo");
         }
         //lägg till Guardian2FirstName i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2FirstName"))
         {
            DM.CreateField("CustomerHistory", "Guardian2FirstName");
         }
         //lägg till Guardian2LastName i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2LastName"))
         {
            DM.CreateField("CustomerHistory", "Guardian2LastName");
         }
         //lägg till Guardian2Address1 i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2Address1"))
         {
            DM.CreateField("CustomerHistory", "Guardian2Address1");
         }
         //lägg till Guardian2Address2 i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2Address2"))
         {
            DM.CreateField("CustomerHistory", "Guardian2Address2");
         }
         //lägg till Guardian2City i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2City"))
         {
            DM.CreateField("CustomerHistory", "Guardian2City");
         }
         //lägg till Guardian2PostalCode i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PostalCode"))
         {
            DM.CreateField("CustomerHistory", "Guardian2PostalCode");
         }
         //lägg till Guardian2PhoneHome i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PhoneHome"))
         {
            DM.CreateField("CustomerHistory", "Guardian2PhoneHome");
         }
         //lägg till Guardian2PhoneWork i CustomerHistory
         if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PhoneWork"))
         {
            DM.CreateField("CustomerHistory", "Guardian2PhoneWork");
         }

         //skapa SPn om dem inte finns
         DM.CreateSP("UpdatePatient");
         // The procedures are recreated after every new CustomerHistory column is in place.
         DM.CreateSP("UpdatePatientSe");
         DM.CreateSP("InsertGuardian");
         DM.CreateSP("UpdateGuardian");
      }
      #endregion

      #region Update1688
      /// <summary>
      /// Bug 10404: Felkonvertering På DateTime-kollumner i CustomerActor i Opus 62
      ///Det är något fel med NULL och default-värden för kolumner av typen bit. Då felaktigheterna kvarstod i en uppgradering av Opus 61 till Opus 62 så har jag inte skrivit om hela OPUS_62.sql för att bibehålla historiken.
      ///Ska istället bara konvertera tillbaks kolumnen Locked och ta bort default-värdet för Locked. Detta så att den uppdateras som (0).
      /// </summary>
      [OpusDB(1688, OpusAppVer.Opus62, 1688)]
      public void Update1688()
      {
         // The whole rebuild runs only if Locked exists. On a database where Update1685 never
         // added it, nothing is created here.
         if (DM.ObjectExist(ObjectType.Column, "CustomerActor", "Locked"))
         {
            // SQL Server will not drop a column while a default constraint is bound to it, so the
            // named default goes first. The IF EXISTS guard lets this run when the constraint was
            // never created.
            this.MSSQLDM.ExecuteSQL("IF EXISTS (SELECT 1 FROM dbo.sysobjects WHERE name = 'DC_CustomerActor_Locked') ALTER TABLE CustomerActor DROP CONSTRAINT DC_CustomerActor_Locked;");
            // Dropping and re-adding Locked discards every stored value. After this step every
            // customer starts unlocked, whatever the column held before.
            this.MSSQLDM.ExecuteSQL("ALTER TABLE CustomerActor DROP COLUMN Locked;");
            this.MSSQLDM.ExecuteSQL("ALTER TABLE CustomerActor ADD Locked BIT;");
            // Existing rows are filled explicitly because adding a DEFAULT to an existing nullable
            // column does not change rows already in the table. Without this line they would keep
            // NULL.
            this.MSSQLDM.ExecuteSQL("UPDATE CustomerActor SET Locked = 0");
            // The default is added last and only affects later inserts that leave Locked out. The
            // constraint name matches the one dropped above, so a later run of this block can find
            // it again.
            this.MSSQLDM.ExecuteSQL("ALTER TABLE CustomerActor ADD CONSTRAINT DC_CustomerActor_Locked DEFAULT ((0)) FOR Locked");
         }
      }
      #endregion

      #region Update1689
      /// <summary>
      /// Takort med längd = 0 som uppkommit p.g.a. tidigare bugg ska tas bort så att vyerna kan arbeta mot PeriodEnd istället för Duration.
      /// </summary>
      [OpusDB(1689, OpusAppVer.Opus62, 1689)]
      public void Update1689()
      {
         // Rows with zero or negative duration are removed outright rather than repaired. A rerun
         // finds nothing left to delete.
         this.MSSQLDM.ExecuteSQL("delete from WorkPeriod where Duration <= 0");
      }
      #endregion

      #region Update1690

      /// <summary>
      /// Bug 10478: Det ska vara möjligt att utesluta fakturorna från Remittering
      /// </summary>
      [OpusDB(1690, OpusAppVer.Opus62, 1690)]
      public void Update1690()
      {
         // For an int-based enum, GetHashCode returns the underlying value, so the predefined row
         // id equals the enum member's number.
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingInvoicePrintIncludeAccounting.GetHashCode(), true);
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingInvoicePrintIncludeRemittance.GetHashCode(), true);
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingInvoicePrintIncludeOutservice.GetHashCode(), true);
      }
      #endregion

      #region Update1691
      /// <summary>
      /// This step makes no schema or data change.
      /// </summary>
      [OpusDB(1691, OpusAppVer.Opus62, 1691)]
      public void Update1691()
      {
      }
      #endregion


      #region Update1692
      /// <summary>
      /// Behörighet Skicka Web Order
      /// </summary>
      [OpusDB(1692, OpusAppVer.Opus62, 1692)]
      public void Update1692()
      {
         //Lägg till behörighetsentitet
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.PermissionOrderDesign.GetHashCode(), true);

         //Sätt alla behörigheterna för alla admins - 32
         this.MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = 32 " +
             "WHERE PermissionEntity_ID = " + Entity.PermissionOrderDesign.GetHashCode() +
             " AND UserGroup_GUID = '{43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC}'");
      }
      #endregion

      #region Update1693
      /// <summary>
      /// Bug 10745: Inloggningar med tillfällig behörighet ska kunna upphöra
      /// </summary>
      [OpusDB(1693, OpusAppVer.Opus62, 1693)]
      public void Update1693()
      {
         if (!DM.ObjectExist(ObjectType.Column, "User", "Expires"))
         {
            // Both user columns are added before the user procedures below are recreated.
            DM.CreateField("User", "Expires");
         }

         if (!DM.ObjectExist(ObjectType.Column, "User", "ExpiryDate"))
         {
            DM.CreateField("User", "ExpiryDate");
         }

         //skapa SPn om de inte finns
         DM.CreateSP("InsertUser");
         // These procedures are recreated whether or not the columns were just added.
         DM.CreateSP("UpdateUser");
         DM.CreateSP("SelectUserList");
         DM.CreateSP("SelectUserByUsername");
         DM.CreateSP("SelectUserByID");

      }
      #endregion

      #region Update1694
      /// <summary>
      /// Bug 5762: Möjlighet att öppna privata filer som patienten lagt i sin dropplada
      /// </summary>
      [OpusDB(1694, OpusAppVer.Opus62, 1694)]
      public void Update1694()
      {
         //Lägg till behörighetsentitet
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.PermissionOpenPersonalDropbox.GetHashCode(), true);

      }
      #endregion

      #region Update1695
      /// <summary>
      /// Bug 10765: Information till patient om fakturaavgift ska vara möjligt att stänga av
      /// </summary>
      [OpusDB(1695, OpusAppVer.Opus62, 1695)]
      public void Update1695()
      {
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingSupplyUsePatientNotificationAddSupplyInvoiceFee.GetHashCode(), true);
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingSupplyPatientNotificationAddSupplyInvoiceFeeText.GetHashCode(), true);
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingSupplyPatientNotificationAddSupplyInvoiceFeeRef.GetHashCode(), true);
      }
      #endregion

      #region Update1696
      /// <summary>
      /// Bug 10771: Jobb ska läggas upp i Tidsbokaren för att uppdatera registreringar av den sociala insatsen och uppdatera planerade behandlingar som avslutats automatiskt
      /// </summary>
      [OpusDB(1696, OpusAppVer.Opus62, 1696)]
      public void Update1696()
      {
         // The Supply object takes the culture and login of the database being upgraded, so the
         // correction runs against that database.
         Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);

         // eFunctionUpdateAll makes the correction cover all data rather than a subset.
         eSpecialFunctionUpdateOption Option = eSpecialFunctionUpdateOption.eFunctionUpdateAll;

         // LoginInfo is assigned before the call because the correction runs on this connection.
         supply.LoginInfo = this.MSSQLDM.LoginInfo;

         supply.SpecialFunctionUpdateSocialInsurance(Option);
      }
      #endregion

      #region Update1697
      /// <summary>
      /// This step makes no schema or data change.
      /// </summary>
      [OpusDB(1697, OpusAppVer.Opus62, 1697)]
      public void Update1697()
      {
      }
      #endregion

      #region Update1698
      /// <summary>
      /// Bug 10821: Felaktiga sammanslagningar av behandlingstillfällen
      /// </summary>
      [OpusDB(1698, OpusAppVer.Opus62, 1698)]
      public void Update1698()
      {
         // This is the same setup as Update1696 but with a different correction routine.
         Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);

         eSpecialFunctionUpdateOption Option = eSpecialFunctionUpdateOption.eFunctionUpdateAll;

         supply.LoginInfo = this.MSSQLDM.LoginInfo;

         // Merged treatment occasions are corrected here as part of the schema step, so the
         // upgrade takes as long as the correction does.
         supply.SpecialFunctionUpdatePlannedCompleted(Option);

      }
      #endregion

      #region Update1699
      /// <summary>
      /// This step makes no schema or data change.
      /// </summary>
      [OpusDB(1699, OpusAppVer.Opus70, 1699)]
      public void Update1699()
      {
      }
      #endregion

      #region Update1700
      /// <summary>
      /// Bug 10801: Import av journaler/kort från Orbis - kunder med efternamn i max två tecken importeras inte
      /// </summary>
      [OpusDB(1700, OpusAppVer.Opus70, 1700)]
      public void Update1700()
      {
         
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingPatientImportStartsWithLastName.GetHashCode(), true);
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingPatientImportStartsWithOrganisationNumber.GetHashCode(), true);
      }
      #endregion

      #region Update1701
      [OpusDB(1701, OpusAppVer.Opus62, 1701)]
      public void Update1701()
      {
         //lägg till kolumnen GuardianName i Announcement om den saknas
         if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianName"))
         {
            DM.CreateField("Announcement", "GuardianName");
         }
      }
      #endregion

      #region Update1702
      [OpusDB(1702, OpusAppVer.Opus70, 1702)]
      public void Update1702()
      {
         //lägg till kunduppgifter i InvoicePaymentRecord om de saknas
         if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerInfo"))
         {
            // Each customer column is checked separately, so a partly updated table receives only
            // the missing columns.
            DM.CreateField("InvoicePaymentRecord", "CustomerInfo");
         }
         if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerName"))
         {
            DM.CreateField("InvoicePaymentRecord", "CustomerName");
         }
         if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerAddress"))
         {
            DM.CreateField("InvoicePaymentRecord", "CustomerAddress");
         }
         if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerPostalCode"))
         {
            DM.CreateField("InvoicePaymentRecord", "CustomerPostalCode");
         }
         if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerCity"))
         {
            DM.CreateField("InvoicePaymentRecord", "CustomerCity");
         }
         if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerOrgNo"))
         {
            DM.CreateField("InvoicePaymentRecord", "CustomerOrgNo");
         }
      }
      #endregion

      #region Update1703

      /// <summary>
      /// Byte av datatyp från int till varchar(10) i några kolonner i CustomerHistory
      /// </summary>
      [OpusDB(1703, OpusAppVer.Opus62, 1703)]
      public void Update1703()
      {
         int NoOfAffectedRows = 0;
         string ErrorMessage = "";

         // Existing integer postal codes convert to their decimal text, so 11122 becomes '11122'.
         // Ten characters is the new upper limit for any value written later.
         this.MSSQLDM.ExecuteSQLScalar("ALTER TABLE CustomerHistory ALTER COLUMN PostalCode varchar(10)", ref NoOfAffectedRows, ref ErrorMessage);

         this.MSSQLDM.ExecuteSQLScalar("ALTER TABLE CustomerHistory ALTER COLUMN Guardian1PostalCode varchar(10)", ref NoOfAffectedRows, ref ErrorMessage);

         this.MSSQLDM.ExecuteSQLScalar("ALTER TABLE CustomerHistory ALTER COLUMN Guardian2PostalCode varchar(10)", ref NoOfAffectedRows, ref ErrorMessage);
      }
      #endregion

      #region Update1704

      /// <summary>
      /// Bug 10803: Namnändringar i SeReferencePriceList
      /// </summary>
      [OpusDB(1704, OpusAppVer.Opus62, 1704)]
      public void Update1704()
      {
         int NoOfAffectedRows = 0;
         string ErrorMessage = "";

         // Each update sets a fixed name for one diagnosis code in one price list. A rerun writes
         // the same text again, and a code with no matching row changes nothing.
         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Omfattande defekt i tand på grund av primärkaries' WHERE DiagnosisCode = 4002 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);
         
         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Defekt i tand på grund av sekundärkaries' WHERE DiagnosisCode = 4011 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);
         
         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Omfattande defekt i tand på grund av sekundärkaries' WHERE DiagnosisCode = 4012 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);
         
         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Omfattande substansförlust i tand. Fraktur av kronsubstans' WHERE DiagnosisCode = 4081 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);
         
         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Omfattande defekt/substansförlust i tand hos patient när nedsatt hälsa dokumenterats i anamnestiska uppgifter eller i bett med tveksam prognos' WHERE DiagnosisCode = 4884 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);
         
         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Entandslucka inom position 5-5' WHERE DiagnosisCode = 5031 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);

         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Tvåtandslucka. Avsaknad av två bredvidliggande tänder varav minst en inom position 5-5' WHERE DiagnosisCode = 5033 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);

         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Tvåtandslucka. Avsaknad av två bredvidligganden tänder varav minst en inom position 5-5 när ändstödet är bräckligt.' WHERE DiagnosisCode = 5037 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);

         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Tandpositionsavvikelse, avvikande frambrott ' WHERE DiagnosisCode = 5913 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);
      }
      #endregion

      #region Update1705
      /// <summary>
      /// Bug 10830: Namnbyte diagnoser 5007 och 5008 i prislistan 2011 för Dental påtalsersättning och timtaxedebiterande ar.
      /// </summary>
      [OpusDB(1705, OpusAppVer.Opus62, 1705)]
      public void Update1705()
      {
         int NoOfAffectedRows = 0;
         string ErrorMessage = "";

         // The scalar subquery yields NULL when no row has this GUID, so the insert happens only
         // once and reruns add no duplicate.
         this.MSSQLDM.ExecuteSQLScalar("IF (SELECT SeReferencePriceListGUID FROM SeReferencePriceList WHERE SeReferencePriceListGUID = '2B6BA1C5-692F-4DDB-8A45-43820EE5DB1E') IS NULL " +
               " INSERT SeReferencePriceList (SeReferencePriceListGUID, PriceList_GUID, DiagnosisCode, DiagnosisName, TreatmentCode, TreatmentName, ReferencePrice, AlternateTreatment, Conditions) " +
               "VALUES ('2B6BA1C5-692F-4DDB-8A45-43820EE5DB1E', '0E83BA52-30FB-4366-8033-385B92894A29', 5907, 'Funktionell och transversell bettavvikelse', 845, 'Ocklusionskorrigerande bettslipning', 1730, NULL, 'Åtgärden kan inte debiteras mer än en gång per patient, ersättningsperiod och behandlare  Bilaga 1 - Ersättningsberättigande åtgärder för diagnosen: 362  och a) 701, 702, 703, 704, 705, 706, 707, 708 eller b) 801, 802, 803, 808, 815, 821, 824, 825, 826, 832, 833, 834, 835, 836, 837, 845, 852, 853, 864, 867, 881, 883, 884, 890, 891')", ref NoOfAffectedRows, ref ErrorMessage);

         this.MSSQLDM.ExecuteSQLScalar("IF (SELECT SeReferencePriceListGUID FROM SeReferencePriceList WHERE SeReferencePriceListGUID = 'D4E5D6FF-088B-4C29-9321-5D41F86E1D5C') IS NULL " +
               " INSERT SeReferencePriceList (SeReferencePriceListGUID, PriceList_GUID, DiagnosisCode, DiagnosisName, TreatmentCode, TreatmentName, ReferencePrice, AlternateTreatment, Conditions) " +
               "VALUES ('D4E5D6FF-088B-4C29-9321-5D41F86E1D5C', '0E83BA52-30FB-4366-8033-385B92894A29', 5908, 'Vävnadsskadande bettavvikelse', 845, 'Ocklusionskorrigerande bettslipning', 1730, NULL, 'Åtgärden kan inte debiteras mer än en gång per patient, ersättningsperiod och behandlare  Bilaga 1 - Ersättningsberättigande åtgärder för diagnosen: 362  och a) 701, 702, 703, 704, 705, 706, 707, 708 eller b) 801, 802, 803, 808, 815, 821, 824, 825, 826, 832, 833, 834, 835, 836, 837, 845, 852, 853, 864, 867, 881, 883, 884, 890, 891')", ref NoOfAffectedRows, ref ErrorMessage);

         // The rename matches on diagnosis code and price list, not on GUID. Rows that were
         // already there under other GUIDs get the same name.
         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Funktionell och transversell bettavvikelse' WHERE DiagnosisCode = 5907 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);

         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET DiagnosisName = 'Vävnadsskadande bettavvikelse' WHERE DiagnosisCode = 5908 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);
      }
      #endregion

      #region Update1706
      /// <summary>
      /// Bug 10847: Åtgärden 825 i 2011 års prislista
      /// </summary>
      [OpusDB(1706, OpusAppVer.Opus62, 1706)]
      public void Update1706()
      {
         int NoOfAffectedRows = 0;
         string ErrorMessage = "";

         // This sets the price on every row in the price list with treatment code 825, whatever
         // the diagnosis.
         this.MSSQLDM.ExecuteSQLScalar("UPDATE SeReferencePriceList SET ReferencePrice = 9760 WHERE TreatmentCode = 825 AND PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'", ref NoOfAffectedRows, ref ErrorMessage);
         
         // Rate2 changes only while it still holds 9750. A price already changed to anything else
         // is left as it is.
         this.MSSQLDM.ExecuteSQLScalar("if (SELECT Rate2 FROM Prices WHERE PricesGUID = '4E1DC62E-EF33-42C7-A5DD-DA155E010F09') = 9750 UPDATE Prices SET Rate2 = 9760 WHERE PricesGUID = '4E1DC62E-EF33-42C7-A5DD-DA155E010F09'", ref NoOfAffectedRows, ref ErrorMessage);
      }
      #endregion

      #region Update1707
      /// <summary>
      /// Bug 10879: Inställningen för Online CSN i Opus62 (men även Opus60 och Opus61)
      /// </summary>
      [OpusDB(1707, OpusAppVer.Opus70, 1707)]
      public void Update1707()
      {
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Entity.SettingPTBYCSN.GetHashCode(), true);
      }
      #endregion

      #region Update1708
      /// <summary>
      /// Ny SP för att hämta lista på spökbokningar
      /// </summary>
      [OpusDB(1708, OpusAppVer.Opus62, 1708)]
      public void Update1708()
      {
         DM.CreateSP("SelectGhostBookingDynamic");
      }
      #endregion

      #region Update1709
      /// <summary>
      /// This step makes no schema or data change.
      /// </summary>
      [OpusDB(1709, OpusAppVer.Opus62, 1709)]
      public void Update1709()
      {
      }
      #endregion


      #region Update1711
      /// <summary>
      /// Bug 10819: Optimera index i databasen
      /// </summary>
      [OpusDB(1711, OpusAppVer.Opus62, 1711)]
      public void Update1711()
      {

         bool IsNotSQLServer2005 = false;
         string ErrorMessage = "";
         int iAffectedRow = 0;
         // @@microsoftversion holds the major version in its top byte, so dividing by 0x01000000
         // (2^24) leaves only that byte. For example, 0x0A000000 plus any build number gives 10.
         DataSet DataSet = this.MSSQLDM.ExecuteSQLAdapter("select @@microsoftversion / 0x01000000 AS Version", ref iAffectedRow, ref ErrorMessage);

         // If the query returns no table or no row, the flag stays false and none of the indexes
         // below are created.
         if (DataSet.Tables.Count > 0 && DataSet.Tables[0].Rows.Count > 0)
         {
            // A major version of 8 is SQL Server 2000, which does not support the INCLUDE clause
            // used below. Every other version takes the index branch.
            if (DataSet.Tables[0].Rows[0]["Version"].ToString() == "8")
            {
               IsNotSQLServer2005 = false;
            }
            else
            {
               IsNotSQLServer2005 = true;
            }
         }

         if (IsNotSQLServer2005) // Index Stöds inte för SQL Server 2000
         {
            StringBuilder sbScript = new StringBuilder();

            // Each index is appended only if it is missing, so a database that already has some of
            // them gets only the rest.
            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_Deleted_ID"))
            {
               sbScript.AppendLine("CREATE NONCLUSTERED INDEX [IX_WorkPeriod_Deleted_ID]");
               // All three indexes share the same key columns and differ only in the included
               // column.
               sbScript.AppendLine("ON [dbo].[WorkPeriod] ([Employee_ID],[Resource_ID],[PeriodStart],[Duration])");
               sbScript.AppendLine("INCLUDE ([Deleted_ID])");
            }

            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_Generated_ID"))
            {
               sbScript.AppendLine("CREATE NONCLUSTERED INDEX [IX_WorkPeriod_Generated_ID]");
               sbScript.AppendLine("ON [dbo].[WorkPeriod] ([Employee_ID],[Resource_ID],[PeriodStart],[Duration])");
               sbScript.AppendLine("INCLUDE ([Generated_ID])");
            }

            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_WorkPeriodID"))
            {
               sbScript.AppendLine("CREATE NONCLUSTERED INDEX [IX_WorkPeriod_WorkPeriodID]");
               sbScript.AppendLine("ON [dbo].[WorkPeriod] ([Employee_ID],[Resource_ID],[PeriodStart],[Duration])");
               sbScript.AppendLine("INCLUDE ([WorkPeriodID])");
            }

            // When all three indexes already exist, the script is empty and nothing is sent to the
            // server.
            if (sbScript.ToString().Length > 0)
            {
               // Kör scriptet
               this.MSSQLDM.ExecuteSQL(sbScript.ToString());
            }

         }
      }
      #endregion

      #region Update1712
      /// <summary>
      /// This step makes no schema or data change.
      /// </summary>
      [OpusDB(1712, OpusAppVer.Opus62, 1712)]
      public void Update1712()
      {
      }
      #endregion

      #region Update1714
      /// <summary>
      /// Bug 10927: Vi måste spara undan extern ID i RegExternalService då formulärmotorn anropas synkront via tidsbokaren
      ///Vi anropar formulärmotorns Addxxx_huvudregistreringen i Tidsboken med argumentet Importerad = TRUE i samband med en import av bokningar. Det enda som egentligen skiljer proceduren från en anrop från Opus GUI är att ett ExternalSourceId sätts i sammanhanget när ett formulär skapas.
      /// </summary>
      [OpusDB(1714, OpusAppVer.Opus62, 1714)]
      public void Update1714()
      {
         // The column is added only when RegExternalService already exists. If the table is
         // missing, this step adds nothing and does not try again later.
         if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
         {
            //Kontrollera om ExternalSourceId finns, om inte lägg till den i tabellen RegExternalService
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "ExternalSourceId"))
            {
               DM.CreateField("RegExternalService", "ExternalSourceId");
            }
         }
      }
      #endregion

      #region Update1716
      /// <summary>
      /// Bug 10868 & 10938: Ny behörighet: Ändra information på faktura vid utskrift
      /// Ny ny behörighet eftersom andra inte vill att fakturaraderna ska kunna ändras i redigeringsläget
      /// </summary>
      [OpusDB(1716, OpusAppVer.Opus62, 1716)]
      public void Update1716()
      {
         DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.PermissionEditInvoiceRecord.GetHashCode(), true);
      }
      #endregion

      #region Update1718
      /// <summary>
      /// Bug 10928:Ny SP som hanterar import med CSV-format
      /// </summary>
      [OpusDB(1718, OpusAppVer.Opus62, 1718)]
      public void Update1718()
      {
         DM.CreateSP("InsertBookingImport");
      }
      #endregion

      #region Update1719
      /// <summary>
      /// Bug 10938 Funktion som ska använda och kontrollera PERSONAL_NUMBER
      /// </summary>
      [OpusDB(1719, OpusAppVer.Opus62, 1719)]
      public void Update1719()
      {
         // The function is created only when no object of that name exists. An existing function
         // is left unchanged even if its body differs.
         if (!DM.ObjectExist(ObjectType.Function, "CheckSwedishSSN", "CheckSwedishSSN"))
         {
            DM.CreateFunction("CheckSwedishSSN");
         }

      }
      #endregion

      #region Update1720
      /// <summary>
      /// Bug 10938 Optimera existerande FileMaker-importer
      /// </summary>
      [OpusDB(1720, OpusAppVer.Opus62, 1720)]
      public void Update1720()
      {
         DM.CreateSP("SelectNewCustomerNoImport");
         DM.CreateSP("SelectNewCustomerNo");
      }
      #endregion

      #region Update1721
      /// <summary>
      /// Bug 10930: Ny SP som hanterar import (till Recall) med CSV-format
      /// </summary>
      [OpusDB(1721, OpusAppVer.Opus62, 1721)]
      public void Update1721()
      {
         DM.CreateSP("InsertRecallImport");
      }
      #endregion

      #region Update1722

      /// <summary>
      /// Bug 10939: V62_Behandlingsensheten - öka storlek på fält + referenstabell
      /// Ändrat datatypen för Status-kolumnen i Journal-tabellen från int till varchar(3). Detta behövs för att Dosen ska kunna hålla sig till startögonblicket för CRM och à jour i Opus registreringar.
      /// </summary>
      [OpusDB(1722, OpusAppVer.Opus70, 1722)]
      public void Update1722()
      {
         // Först ta bort samtliga index som kolumnen är med i
         DM.DeleteIndex("Journal", "IX_Journal_Status_PID_RID_Hon");
         DM.DeleteIndex("Journal", "IX_Journal_Large_8_A");
         DM.DeleteIndex("Journal", "IX_Journal_Large_12_A");
         DM.DeleteIndex("Journal", "IX_Journal_Large_14_A");
         DM.DeleteIndex("Journal", "IX_Journal_Large_14_B");
         DM.DeleteIndex("Journal", "Status");
               
         // Existing integer statuses become their decimal text, so 12 is stored as '12'. Code
         // reading Status must treat it as a string from here on.
         this.MSSQLDM.ExecuteSQL("Alter Table [journal] ALTER COLUMN Status varchar(3)");

         // Sedan återskapa samma index igen
         DM.CreateIndex("Journal", "IX_Journal_Status_PID_RID_Hon");
         // The indexes are rebuilt only after the new type is in place, so they index the varchar
         // column.
         DM.CreateIndex("Journal", "IX_Journal_Large_8_A");
         DM.CreateIndex("Journal", "IX_Journal_Large_12_A");
         DM.CreateIndex("Journal", "IX_Journal_Large_14_A");
         DM.CreateIndex("Journal", "IX_Journal_Large_14_B");

         // These columns are added after the indexes are rebuilt and are not part of them.
         if (!DM.ObjectExist(ObjectType.Column, "Journal", "StudentActor_ID"))
         {
            DM.CreateField("Journal", "StudentActor_ID");
         }

         if (!DM.ObjectExist(ObjectType.Column, "Journal", "StudentSignDate"))
         {
            DM.CreateField("Journal", "StudentSignDate");
         }

         if (!DM.ObjectExist(ObjectType.Column, "Journal", "TeacherApprovedDate"))
         {
            DM.CreateField("Journal", "TeacherApprovedDate");
         }
      }

      #endregion

      #region Update1723
      /// <summary>
      /// This step makes no schema or data change.
      /// </summary>
      [OpusDB(1723, OpusAppVer.Opus70, 1723)]
      public void Update1723()
      {
      }
      #endregion

      #region Update1724
      /// <summary>
      /// Bug 9998: Brev/SMS från fakturalistan kommunicerar datum av tidigare fakturor
      ///Bug 9911: Bokning av utskrifter i Opus , statusar ska följa med
      ///
      /// Ta bort fältet TemplateContent från tabellen CommunicationTemplate och TemplateContentXML få att skrivas med information om Communication-blocket samt TemplateFormat
      /// Ta bort fältet CommunicationContent från tabellen DentalRecordCommunicationItem och CommunicationContentXML få att skrivas med information om Communication-blocket.
      /// 
      /// </summary>
      [OpusDB(1724, OpusAppVer.Opus70, 1724)]
      public void Update1724()
      {
         if (!DM.ObjectExist(ObjectType.Column, "CommunicationTemplate", "TemplateFormat"))
         {
            DM.CreateField("CommunicationTemplate", "TemplateFormat");
         }

         if (!DM.ObjectExist(ObjectType.Column, "CommunicationTemplate", "TemplateContentXML"))
         {
            DM.CreateField("CommunicationTemplate", "TemplateContentXML");
         }

         // The conversion has to run after both new columns exist and before TemplateContent is
         // dropped. Reversing the order would leave nothing to convert.
         DM.RunConvert("ConvertCommunicationTemplateToXMLEtc");

         // Once this runs, the old text exists only in its converted form in TemplateContentXML.
         DM.DeleteField("CommunicationTemplate", "TemplateContent");

         if (!DM.ObjectExist(ObjectType.Column, "DentalRecordCommunicationItem", "CommunicationContentXML"))
         {
            DM.CreateField("DentalRecordCommunicationItem", "CommunicationContentXML");
         }

         // The same order applies here. The XML column must exist before the conversion, and the
         // conversion must finish before the old column is dropped.
         DM.RunConvert("ConvertDentalRecordCommunicationItemToXML");

         // After this line, CommunicationContent can no longer be read by any code.
         DM.DeleteField("DentalRecordCommunicationItem", "CommunicationContent");
      }
      #endregion

      #region Update1725
      /// <summary>
      /// This step makes no schema or data change.
      /// </summary>
      [OpusDB(1725, OpusAppVer.Opus70, 1725)]
      public void Update1725()
      {
      }
      #endregion
      #endregion
   }

}
