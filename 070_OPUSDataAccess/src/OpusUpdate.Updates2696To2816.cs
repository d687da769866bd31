/*
 * Brings a database forward through numbered update steps, with one public method per step. Each
 * method carries an OpusDB attribute whose first and third arguments repeat the number in its
 * name, and near the end the source order no longer follows those numbers. Schema steps call
 * ObjectExist before CreateField, CreateTable or CreateIndex, so a step that runs again skips what
 * is already present. CreateView and CreateSP calls sit outside any such check and run every time.
 * Data steps send literal SQL through MSSQLDM.ExecuteSQL, and larger loads go through Supply or
 * ExternalServiceModifier objects set up with MSSQLDM.LoginInfo.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;
namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(2696, OpusAppVer.Opus71, 2696, OPUS.Main.OpusBuild.General)]
        public void Update2696()
        {
            // CreateIndex is reached only when ObjectExist reports the index missing, so repeating
            // the step leaves an existing index alone.
            if (!DM.ObjectExist(ObjectType.Index, "SMS", "IX_SMS_ExternalID_SMS_SupplierId"))
            {
                DM.CreateIndex("SMS", "IX_SMS_ExternalID_SMS_SupplierId");
            }
        }

        [OpusDB(2697, OpusAppVer.Opus71, 2697, OPUS.Main.OpusBuild.General)]
        public void Update2697()
        {
            // Both calls write into the PermissionEntity predefined table keyed by the enum
            // value's GetHashCode, the first passing false and the second true; Update2705 keys
            // the same table with an (int) cast instead.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.InvoicePaymentFile.GetHashCode(), false);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.SetUsernameAndPassword.GetHashCode(), true);
        }

        [OpusDB(2698, OpusAppVer.Opus71, 2698, OPUS.Main.OpusBuild.General)]
        public void Update2698()
        {
            // For a Table check the table name is passed twice, and every table check in this
            // class follows that shape.
            if (!DM.ObjectExist(ObjectType.Table, "BusinessDimension", "BusinessDimension"))
            {
                DM.CreateTable("BusinessDimension");
            }
        }

        [OpusDB(2699, OpusAppVer.Opus71, 2699, OPUS.Main.OpusBuild.General)]
        public void Update2699()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Account", "Project"))
            {
                DM.CreateField("Account", "Project");
            }
        }

        [OpusDB(2700, OpusAppVer.Opus71, 2700, OPUS.Main.OpusBuild.General)]
        public void Update2700()
        {
            // The column is added first, and then the Business view and the InsertBusiness and
            // UpdateBusiness procedures are rebuilt with no existence check; Update2747 rebuilds
            // the same three again after adding SubunitNumber.
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "BellarenCostCenter"))
            {
                DM.CreateField("EconomySettingActor", "BellarenCostCenter");
            }

            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB(2701, OpusAppVer.Opus71, 2701, OPUS.Main.OpusBuild.General)]
        public void Update2701()
        {
            // Each of the four RegExternalService columns has its own check, so a database that
            // already holds some of them gets only the rest.
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "BellarenExternalID"))
            {
                DM.CreateField("RegExternalService", "BellarenExternalID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "BellarenDivision"))
            {
                DM.CreateField("RegExternalService", "BellarenDivision");
            }
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "BellarenVoucherType"))
            {
                DM.CreateField("RegExternalService", "BellarenVoucherType");
            }
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "BellarenUserName"))
            {
                DM.CreateField("RegExternalService", "BellarenUserName");
            }

            // This runs whenever the step runs and overwrites DisplayFields on the matched row;
            // unlike later steps, it finds the ExternalService row by ServiceID rather than by
            // GUID.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 8199 WHERE ServiceID = 19; ");
        }

        [OpusDB(2702, OpusAppVer.Opus71, 2702, OPUS.Main.OpusBuild.General)]
        public void Update2702()
        {
            // Reruns the whole of Update2690 under a new number, so that step's work happens again
            // on databases that already passed it.
            Update2690();
        }

        [OpusDB(2703, OpusAppVer.Opus71, 2703, OPUS.Main.OpusBuild.General)]
        public void Update2703()
        {
            // Reruns the whole of Update2691 under a new number, in the same way as Update2702.
            Update2691();
        }

        [OpusDB(2704, OpusAppVer.Opus71, 2704, OPUS.Main.OpusBuild.General)]
        public void Update2704()
        {
            if (!DM.ObjectExist(ObjectType.Column, "lnkCostEstimateDentalRecord", "VatRate"))
            {
                DM.CreateField("lnkCostEstimateDentalRecord", "VatRate");
            }
        }

        [OpusDB(2705, OpusAppVer.Opus71, 2705, OPUS.Main.OpusBuild.General)]
        public void Update2705()
        {
            // Uses the same PermissionEntity predefined table as Update2697, keyed here by casting
            // the enum value to int.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ConcurrentWebBookingsReport, true);
        }

        [OpusDB(2706, OpusAppVer.Opus71, 2706, OPUS.Main.OpusBuild.General)]
        public void Update2706()
        {
            // Update2800 repeats these two guarded column additions, so whichever of the two steps
            // runs second finds the columns and skips them.
            if (!DM.ObjectExist(ObjectType.Column, "ExternalService", "DefaultURL2"))
            {
                DM.CreateField("ExternalService", "DefaultURL2");
            }
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "URL2"))
            {
                DM.CreateField("RegExternalService", "URL2");
            }

            // The modifier receives the LoginInfo that MSSQLDM holds through an object
            // initializer, so it is set before AddExternalServiceContactAndReservationRegister is
            // called on the same line.
            new Main.ExternalServiceModifier() { LoginInfo = this.MSSQLDM.LoginInfo }.AddExternalServiceContactAndReservationRegister();
        }

        [OpusDB(2718, OpusAppVer.Opus71, 2718, OPUS.Main.OpusBuild.General)]
        public void Update2718()
        {

        }

        [OpusDB(2719, OpusAppVer.Opus71, 2719, OPUS.Main.OpusBuild.General)]
        public void Update2719()
        {
            // Both type changes to FieldType.opInt run without an existence check, unlike the
            // CreateField calls elsewhere.
            DM.UpdateField("TransReg", "KontoID", FieldType.opInt);
            DM.UpdateField("TransReg", "Kod", FieldType.opInt);
        }

        [OpusDB(2720, OpusAppVer.Opus71, 2720, OPUS.Main.OpusBuild.General)]
        public void Update2720()
        {
            // Only rows with no Actor_ID that are flagged SetToBeCalled and not yet Called are
            // reset; a row with Called = 1 or a set Actor_ID keeps its flag. Running again finds
            // no match, because the reset rows no longer have SetToBeCalled = 1.
            MSSQLDM.ExecuteSQL("UPDATE BookingObject SET SetToBeCalled = 0 WHERE Actor_ID IS NULL AND SetToBeCalled = 1 AND Called = 0");
        }

        [OpusDB(2721, OpusAppVer.Opus71, 2721, OPUS.Main.OpusBuild.General)]
        public void Update2721()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Account", "VatCode"))
            {
                DM.CreateField("Account", "VatCode");
            }
        }


        [OpusDB(2723, OpusAppVer.Opus71, 2723, OPUS.Main.OpusBuild.General)]
        public void Update2723()
        {

        }

        [OpusDB(2724, OpusAppVer.Opus71, 2724, OPUS.Main.OpusBuild.General)]
        public void Update2724()
        {
            // Moves two EmployeeActor columns to new names. Each new column is created if missing,
            // and then, only while the old column still exists, its values are copied across
            // before the old column is deleted. Copying first matters, since deleting first would
            // lose the values. After one full run both old columns are gone, so a rerun skips both
            // copy blocks.
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "ConcurrentWebBookingsProvider"))
            {
                DM.CreateField("EmployeeActor", "ConcurrentWebBookingsProvider");
            }
            if (DM.ObjectExist(ObjectType.Column, "EmployeeActor", "MaxConcurrentWebBookingsProvider"))
            {
                MSSQLDM.ExecuteSQL("UPDATE EmployeeActor SET ConcurrentWebBookingsProvider = MaxConcurrentWebBookingsProvider");
                DM.DeleteField("EmployeeActor", "MaxConcurrentWebBookingsProvider");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "ConcurrentWebBookingsResource"))
            {
                DM.CreateField("EmployeeActor", "ConcurrentWebBookingsResource");
            }
            if (DM.ObjectExist(ObjectType.Column, "EmployeeActor", "MaxConcurrentWebBookingsResourceAndProvider"))
            {
                MSSQLDM.ExecuteSQL("UPDATE EmployeeActor SET ConcurrentWebBookingsResource = MaxConcurrentWebBookingsResourceAndProvider");
                DM.DeleteField("EmployeeActor", "MaxConcurrentWebBookingsResourceAndProvider");
            }

            // The two views and three procedures are rebuilt only after both column moves finish,
            // so they are created against the final column set.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }

        [OpusDB(2725, OpusAppVer.Opus71, 2725, OPUS.Main.OpusBuild.General)]
        public void Update2725()
        {
            DM.CreateSP("SelectEmployeeList");
        }

        [OpusDB(2726, OpusAppVer.Opus71, 2726, OPUS.Main.OpusBuild.General)]
        public void Update2726()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Betaling", "OriginalDueDate"))
            {
                DM.CreateField("Betaling", "OriginalDueDate");
            }
            // The UPDATE has no WHERE clause, so every Betaling row gets Forfall with its time
            // part cut off by CONVERT(DATE, ...). Any OriginalDueDate already set is overwritten;
            // a Forfall holding a day and a time of day yields just that day.
            MSSQLDM.ExecuteSQL("UPDATE Betaling SET OriginalDueDate = CONVERT(DATE, Forfall)");
        }

        [OpusDB(2727, OpusAppVer.Opus71, 2727, OPUS.Main.OpusBuild.General)]
        public void Update2727()
        {

        }


        [OpusDB(2729, OpusAppVer.Opus71, 2729, OPUS.Main.OpusBuild.General)]
        public void Update2729()
        {
            // Renames one ExternalService row found by its GUID; every other row keeps its
            // ServiceName.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET ServiceName = 'Convene' WHERE ExternalServiceGUID = '712F6397-C247-48EA-9AC3-74E2DD4888E8'");
        }

        [OpusDB(2730, OpusAppVer.Opus71, 2730, OPUS.Main.OpusBuild.General)]
        public void Update2730()
        {
            // Alters ResponseMessage in place without an existence check, passing
            // FieldType.opVarchar, 0 and true to UpdateField.
            DM.UpdateField("FileEcoExport", "ResponseMessage", FieldType.opVarchar, 0, true);
        }

        [OpusDB(2731, OpusAppVer.Opus71, 2731, OPUS.Main.OpusBuild.General)]
        public void Update2731()
        {
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "ResponseXML"))
            {
                DM.CreateField("FileEcoExport", "ResponseXML");
            }
        }

        [OpusDB(2732, OpusAppVer.Opus71, 2732, OPUS.Main.OpusBuild.General)]
        public void Update2732()
        {
            // The two columns are checked separately, so one can be added when the other already
            // exists.
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "RequestXML"))
            {
                DM.CreateField("FileEcoExport", "RequestXML");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OpusVersion"))
            {
                DM.CreateField("FileEcoExport", "OpusVersion");
            }
        }

        [OpusDB(2733, OpusAppVer.Opus71, 2733, OPUS.Main.OpusBuild.General)]
        public void Update2733()
        {
            // The same URL is written into ExternalService.DefaultURL and into
            // RegExternalService.URL for one service, so the default and the registered value
            // agree. In RegExternalService the key column is named ExternalService_GUID.
            // Update2736 later overwrites both for the same GUID.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL = 'https://customer.bellaren.com/api/bilag' WHERE ExternalServiceGUID = 'A23745A9-B614-41D0-BE98-EFA4F9B85BCB'");
            MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET URL = 'https://customer.bellaren.com/api/bilag' WHERE ExternalService_GUID = 'A23745A9-B614-41D0-BE98-EFA4F9B85BCB'");
        }

        [OpusDB(2734, OpusAppVer.Opus71, 2734, OPUS.Main.OpusBuild.General)]
        public void Update2734()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EcoExportItem", "VoucherNo"))
            {
                DM.CreateField("EcoExportItem", "VoucherNo");
            }
        }

        [OpusDB(2735, OpusAppVer.Opus71, 2735, OPUS.Main.OpusBuild.General)]
        public void Update2735()
        {
            // Changes both ServiceName and Description of a single service found by GUID, written
            // here in lowercase; Update2784 matches the same GUID written in uppercase.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET ServiceName = 'Mobil bet', [Description] = 'Web service for nedlastning av OCR' WHERE ExternalServiceGUID = '68d66499-72e6-4b23-9fe6-15d9eccc61f8'");
        }

        [OpusDB(2736, OpusAppVer.Opus71, 2736, OPUS.Main.OpusBuild.General)]
        public void Update2736()
        {
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL = 'https://customer.bellaren.cloud/api/bilag' WHERE ExternalServiceGUID = 'A23745A9-B614-41D0-BE98-EFA4F9B85BCB'");
            MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET URL = 'https://customer.bellaren.cloud/api/bilag' WHERE ExternalService_GUID = 'A23745A9-B614-41D0-BE98-EFA4F9B85BCB'");
        }


        [OpusDB(2742, OpusAppVer.Opus71, 2742, OPUS.Main.OpusBuild.General)]
        public void Update2742()
        {
            // Adds two columns on different tables and then rebuilds the Patient view and two
            // procedures. UpdatePatientNo and InsertPatientNo are rebuilt again by Update2758,
            // Update2795 and Update2810.
            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "FreeCardCheckDate"))
            {
                DM.CreateField("NoPatientActor", "FreeCardCheckDate");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "FreeCardDate"))
            {
                DM.CreateField("CustomerHistory", "FreeCardDate");
            }
            DM.CreateView("Patient");
            DM.CreateSP("UpdatePatientNo");
            DM.CreateSP("InsertPatientNo");
        }

        [OpusDB(2743, OpusAppVer.Opus71, 2743, OPUS.Main.OpusBuild.General)]
        public void Update2743()
        {
            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentFile", "StatusType"))
            {
                DM.CreateField("InvoicePaymentFile", "StatusType");
            }

            // StatusType is set to 1 only where ReadStatus contains one of four fixed status
            // texts, one per language. The % on both sides lets the text appear anywhere in the
            // message, and rows matching none of the four are left as the new column holds them.
            MSSQLDM.ExecuteSQL("UPDATE InvoicePaymentFile SET StatusType = 1 WHERE ReadStatus LIKE '%Innlesningen ble vellykket%' OR ReadStatus LIKE '%Inläsningen lyckades%' OR ReadStatus LIKE '%Read data succeeded%' OR ReadStatus LIKE '%Tietojen luku onnistui%' ");
        }

        [OpusDB(2744, OpusAppVer.Opus71, 2744, OPUS.Main.OpusBuild.General)]
        public void Update2744()
        {

        }


        [OpusDB(2745, OpusAppVer.Opus71, 2745, OPUS.Main.OpusBuild.General)]
        public void Update2745()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CommunicationTemplate", "TemplateNo"))
            {
                DM.CreateField("CommunicationTemplate", "TemplateNo");
            }
            if (!DM.ObjectExist(ObjectType.Column, "GhostBookingObject", "Hidden"))
            {
                DM.CreateField("GhostBookingObject", "Hidden");
            }

            // The view and procedure are built after the Hidden column exists; Update2751 rebuilds
            // SelectGhostBookingDynamic once more.
            DM.CreateView("GhostBooking");
            DM.CreateSP("SelectGhostBookingDynamic");
        }


        [OpusDB(2747, OpusAppVer.Opus71, 2747, OPUS.Main.OpusBuild.General)]
        public void Update2747()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "SubunitNumber"))
            {
                DM.CreateField("BusinessActor", "SubunitNumber");
            }
            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB(2748, OpusAppVer.Opus71, 2748, OPUS.Main.OpusBuild.General)]
        public void Update2748()
        {

        }


        [OpusDB(2750, OpusAppVer.Opus71, 2750, OPUS.Main.OpusBuild.General)]
        public void Update2750()
        {
            // The table name is matched exactly as written, digits included, and Update2797 later
            // alters this table's User_ID column.
            if (!DM.ObjectExist(ObjectType.Table, "NoNAV08072019", "NoNAV08072019"))
            {
                DM.CreateTable("NoNAV08072019");
            }
        }

        [OpusDB(2751, OpusAppVer.Opus71, 2751, OPUS.Main.OpusBuild.General)]
        public void Update2751()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(2757, OpusAppVer.Opus71, 2757, OPUS.Main.OpusBuild.General)]
        public void Update2757()
        {

        }

        [OpusDB(2758, OpusAppVer.Opus71, 2758, OPUS.Main.OpusBuild.General)]
        public void Update2758()
        {
            DM.CreateSP("InsertPatientNo");
        }

        [OpusDB(2759, OpusAppVer.Opus71, 2759, OPUS.Main.OpusBuild.General)]
        public void Update2759()
        {
            // The index is created only when ObjectExist reports it missing.
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "IX_Journal_Kode_RefTBID"))
            {
                DM.CreateIndex("Journal", "IX_Journal_Kode_RefTBID");
            }
        }

        [OpusDB(2765, OpusAppVer.Opus71, 2765, OPUS.Main.OpusBuild.General)]
        public void Update2765()
        {
            // The column is added before the index whose name refers to it. Each has its own
            // check, so a database holding only one of them still gets the other.
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "TilDato"))
            {
                DM.CreateField("InsuranceRatesNo", "TilDato");
            }
            if (!DM.ObjectExist(ObjectType.Index, "InsuranceRatesNo", "IX_InsuranceRatesNo_TilDato"))
            {
                DM.CreateIndex("InsuranceRatesNo", "IX_InsuranceRatesNo_TilDato");
            }
        }

        [OpusDB(2767, OpusAppVer.Opus71, 2767, OPUS.Main.OpusBuild.General)]
        public void Update2767()
        {
            // One procedure and two views are rebuilt together, with no checks, on every run.
            DM.CreateSP("SelectRecordTextTables");
            DM.CreateView("NoInsuranceRates");
            DM.CreateView("TreatmentInsuranceView");
        }



        [OpusDB(2775, OpusAppVer.Opus71, 2775, OPUS.Main.OpusBuild.General)]
        public void Update2775()
        {

        }

        [OpusDB(2781, OpusAppVer.Opus71, 2781, OPUS.Main.OpusBuild.General)]
        public void Update2781()
        {
            // Three indexes over two tables are each checked on their own; a database missing only
            // one of them gets only that one.
            if (!DM.ObjectExist(ObjectType.Index, "EcoExport", "IX_Company_ID"))
            {
                DM.CreateIndex("EcoExport", "IX_Company_ID");
            }
            if (!DM.ObjectExist(ObjectType.Index, "EcoExportItem", "IX_Account_ID"))
            {
                DM.CreateIndex("EcoExportItem", "IX_Account_ID");
            }
            if (!DM.ObjectExist(ObjectType.Index, "EcoExportItem", "IX_RegDate"))
            {
                DM.CreateIndex("EcoExportItem", "IX_RegDate");
            }
        }

        [OpusDB(2782, OpusAppVer.Opus71, 2782, OPUS.Main.OpusBuild.General)]
        public void Update2782()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CommunicationTemplate", "Active"))
            {
                DM.CreateField("CommunicationTemplate", "Active");
            }
        }

        [OpusDB(2783, OpusAppVer.Opus71, 2783, OPUS.Main.OpusBuild.General)]
        public void Update2783()
        {
            if (!DM.ObjectExist(ObjectType.Column, "HealthField", "FieldNameEnglish"))
            {
                DM.CreateField("HealthField", "FieldNameEnglish");
            }

            // The three HealthField procedures are rebuilt after FieldNameEnglish is in place.
            DM.CreateSP("SelectHealthField");
            DM.CreateSP("InsertHealthField");
            DM.CreateSP("UpdateHealthField");
        }

        [OpusDB(2784, OpusAppVer.Opus71, 2784, OPUS.Main.OpusBuild.General)]
        public void Update2784()
        {
            // The UPDATE runs only when the ExternalService table exists, so without the table the
            // step does nothing. The row is matched by GUID, so other services keep their
            // DefaultURL.
            if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
            {
                MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL ='https://www.tannlege.frontpayment.no/api/' WHERE ExternalServiceGUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8';");
            }
        }

        [OpusDB(2785, OpusAppVer.Opus71, 2785, OPUS.Main.OpusBuild.General)]
        public void Update2785()
        {
            // Sets the Description of one TbaServiceType row by GUID. Update2741 creates that
            // table; it has a lower number but appears further down in the source.
            MSSQLDM.ExecuteSQL("UPDATE TbaServiceType SET Description = 'Parodonti' WHERE ServiceTypeGuid = '32608C8C-4E07-4BDE-A354-64F74AA5202F';");

        }

        [OpusDB(2792, OpusAppVer.Opus71, 2792, OPUS.Main.OpusBuild.General)]
        public void Update2792()
        {

        }

        [OpusDB(2793, OpusAppVer.Opus71, 2793, OPUS.Main.OpusBuild.General)]
        public void Update2793()
        {
            // Active is added first, and then the four computer procedures are rebuilt.
            if (!DM.ObjectExist(ObjectType.Column, "Computer", "Active"))
            {
                DM.CreateField("Computer", "Active");
            }

            DM.CreateSP("SelectComputerList");
            DM.CreateSP("SelectComputerByName");
            DM.CreateSP("UpdateComputer");
            DM.CreateSP("InsertComputer");
        }

        [OpusDB(2794, OpusAppVer.Opus71, 2794, OPUS.Main.OpusBuild.General)]
        public void Update2794()
        {
            // EventValue is added before InsertRecall and UpdateRecall are rebuilt.
            if (!DM.ObjectExist(ObjectType.Column, "Recall", "EventValue"))
            {
                DM.CreateField("Recall", "EventValue");
            }

            DM.CreateSP("InsertRecall");
            DM.CreateSP("UpdateRecall");
        }

        [OpusDB(2795, OpusAppVer.Opus71, 2795, OPUS.Main.OpusBuild.General)]
        public void Update2795()
        {
            // HasTestNumber is added only if missing.
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "HasTestNumber"))
            {
                DM.CreateField("MainActor", "HasTestNumber");
            }

            // DisplayedPersonalNo is deleted and created again on every run with no check, so any
            // values it held are gone afterward.
            DM.DeleteField("MainActor", "DisplayedPersonalNo");
            DM.CreateField("MainActor", "DisplayedPersonalNo");

            // RefreshViews runs last, after every column change and procedure rebuild in this
            // step.
            DM.CreateSP("UpdatePatientNo");
            DM.CreateSP("InsertPatientNo");
            DM.RefreshViews();
        }

        [OpusDB(2796, OpusAppVer.Opus71, 2796, OPUS.Main.OpusBuild.General)]
        public void Update2796()
        {
            if (!DM.ObjectExist(ObjectType.Table, "ImportFile", "ImportFile"))
            {
                DM.CreateTable("ImportFile");
            }
        }

        [OpusDB(2797, OpusAppVer.Opus71, 2797, OPUS.Main.OpusBuild.General)]
        public void Update2797()
        {
            // The foreign key is removed before UpdateField alters User_ID and added back right
            // after, because SQL Server rejects altering a column that a foreign key constraint
            // depends on. Each of the two tables is handled only when its User_ID column exists.
            if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "User_ID"))
            {
                DM.DeleteForeignKey("NoNAV0807", "FK_NoNAV0807_User_ID");
                DM.UpdateField("NoNAV0807", "User_ID");
                DM.CreateForeignKey("NoNAV0807", "FK_NoNAV0807_User_ID");
            }

            if (DM.ObjectExist(ObjectType.Column, "NoNAV08072019", "User_ID"))
            {
                DM.DeleteForeignKey("NoNAV08072019", "FK_NoNAV08072019_User_ID");
                DM.UpdateField("NoNAV08072019", "User_ID");
                DM.CreateForeignKey("NoNAV08072019", "FK_NoNAV08072019_User_ID");
            }
        }

        [OpusDB(2798, OpusAppVer.Opus71, 2798, OPUS.Main.OpusBuild.General)]
        public void Update2798()
        {
            // The two guardian procedures are rebuilt, and then RefreshViews runs, as in
            // Update2795.
            DM.CreateSP("UpdateGuardian");
            DM.CreateSP("InsertGuardian");
            DM.RefreshViews();
        }

        [OpusDB(2799, OpusAppVer.Opus71, 2799, OPUS.Main.OpusBuild.General)]
        public void Update2799()
        {

        }


        [OpusDB(2800, OpusAppVer.Opus71, 2800, OPUS.Main.OpusBuild.General)]
        public void Update2800()
        {
            // Repeats the column checks of Update2706, so a database that already has DefaultURL2
            // and URL2 skips straight to the statements below.
            if (!DM.ObjectExist(ObjectType.Column, "ExternalService", "DefaultURL2"))
            {
                DM.CreateField("ExternalService", "DefaultURL2");
            }
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "URL2"))
            {
                DM.CreateField("RegExternalService", "URL2");
            }

            // These three statements write DefaultURL2 and URL2, so the two column checks above
            // must come first. All three target one GUID, using the ExternalService_GUID column
            // name in RegExternalService.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 20481 WHERE ExternalServiceGUID = '2C033D82-5D0C-420F-8D30-266990E083AC';");
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL2 = 'https://maskinporten.no' WHERE ExternalServiceGUID = '2C033D82-5D0C-420F-8D30-266990E083AC';");
            MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET URL2 = 'https://maskinporten.no' WHERE ExternalService_GUID = '2C033D82-5D0C-420F-8D30-266990E083AC';");
        }

        [OpusDB(2801, OpusAppVer.Opus71, 2801, OPUS.Main.OpusBuild.General)]
        public void Update2801()
        {


        }

        [OpusDB(2802, OpusAppVer.Opus71, 2802, OPUS.Main.OpusBuild.General)]
        public void Update2802()
        {
            // Password is altered only when the column exists; otherwise the step does nothing.
            if (DM.ObjectExist(ObjectType.Column, "RegExternalService", "Password"))
            {
                DM.UpdateField("RegExternalService", "Password");
            }
        }

        [OpusDB(2803, OpusAppVer.Opus71, 2803, OPUS.Main.OpusBuild.General)]
        public void Update2803()
        {
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB(2804, OpusAppVer.Opus71, 2804, OPUS.Main.OpusBuild.General)]
        public void Update2804()
        {


        }

        [OpusDB(2805, OpusAppVer.Opus71, 2805, OPUS.Main.OpusBuild.General)]
        public void Update2805()
        {

        }

        [OpusDB(2806, OpusAppVer.Opus71, 2806, OPUS.Main.OpusBuild.General)]
        public void Update2806()
        {
            // Uses the same LoginInfo setup as Update2706, here calling
            // AddExternalServicesPersonService.
            new Main.ExternalServiceModifier() { LoginInfo = this.MSSQLDM.LoginInfo }.AddExternalServicesPersonService();
        }

        [OpusDB(2807, OpusAppVer.Opus71, 2807, OPUS.Main.OpusBuild.General)]
        public void Update2807()
        {
            // Deletes every EcoExportItem row whose Amount is 0; a rerun deletes only zero rows
            // added since.
            MSSQLDM.ExecuteSQL("DELETE FROM EcoExportItem WHERE Amount = 0; ");
        }

        [OpusDB(2808, OpusAppVer.Opus71, 2808, OPUS.Main.OpusBuild.General)]
        public void Update2808()
        {

        }


        [OpusDB(2810, OpusAppVer.Opus71, 2810, OPUS.Main.OpusBuild.General)]
        public void Update2810()
        {
            DM.CreateSP("InsertPatientNo");
        }

        [OpusDB(2816, OpusAppVer.Opus71, 2816, OPUS.Main.OpusBuild.General)]
        public void Update2816()
        {
            // Appears before Update2809 in the source although its number is higher. Like
            // Update2733, it writes one URL into both the default column and the registered column
            // for a single GUID.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL = 'https://api.persontjenesten.privilix.no' WHERE ExternalServiceGUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082'");
            MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET URL = 'https://api.persontjenesten.privilix.no' WHERE ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082'");
        }

        [OpusDB(2809, OpusAppVer.Opus71, 2809, OPUS.Main.OpusBuild.General)]
        public void Update2809()
        {
            // Supply is built with the database culture from LoginInfo.DBCulture and then given
            // the same LoginInfo; every Supply call in this class is set up this way.
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateZipcode();
        }

        [OpusDB(2774, OpusAppVer.Opus71, 2774, OPUS.Main.OpusBuild.General)]
        public void Update2774()
        {
            // The rate rows of one price list are cleared before
            // SpecialFunctionUpdateSocialInsurance runs with ManipulateDatabase, so that call
            // starts without those rows.
            MSSQLDM.ExecuteSQL("DELETE From InsuranceRatesNo WHERE PriceList_GUID = '{D98CFBC0-6F10-4535-A26A-9213253E2022}'");
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.ManipulateDatabase);
            // Each of the five statements moves Treatment rows from one insurance GUID to another.
            // No target GUID is a source in another statement, so their order does not change the
            // outcome, and a rerun finds no rows left to move.
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{32CA3999-B0FB-4EE2-B4F2-6B0804F1C5A3}' Where Insurance_Guid='{153F50D7-A347-41F5-BB4C-00458B737D2B}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{F4F13790-1682-4565-B4CA-A19A4CA18B08}' Where Insurance_Guid='{52ADCD33-693C-4E2C-92E0-3FAD73C03846}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{DB9B7541-F07F-4480-BB0D-2354CD114019}' Where Insurance_Guid='{168F0EDA-3FE4-4DFE-BFC0-88535E28B048}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{5BC96573-2E27-414E-B357-54D4DB48AA1C}' Where Insurance_Guid='{494E28FD-DB9E-4991-963D-E3B24A708ECD}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{047CB53A-27E7-482F-BBFA-3BA7346BB526}' Where Insurance_Guid='{AD59273D-6A73-4FC3-85E9-F35371517579}'");
        }

        [OpusDB(2768, OpusAppVer.Opus71, 2768, OPUS.Main.OpusBuild.General)]
        public void Update2768()
        {
            // The && short-circuits, so the column check is reached only when NExport exists;
            // without the table nothing is created. The Setting write below runs in either case.
            if (DM.ObjectExist(ObjectType.Table, "NExport", "NExport") && !DM.ObjectExist(ObjectType.Column, "NExport", "HonRedGrpG"))
            {
                DM.CreateField("NExport", "HonRedGrpG");
            }
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.TreatmentMCsYes, true);

        }

        [OpusDB(2749, OpusAppVer.Opus71, 2749, OPUS.Main.OpusBuild.General)]
        public void Update2749()
        {
            // Runs SpecialFunctionUpdateCommunicationTemplate through a Supply set up with the
            // database culture and LoginInfo.
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateCommunicationTemplate();
        }

        [OpusDB(2746, OpusAppVer.Opus71, 2746, OPUS.Main.OpusBuild.General)]
        public void Update2746()
        {
            // Runs SpecialFunctionUpdateNoBehForm through a Supply set up the same way.
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(2741, OpusAppVer.Opus71, 2741, OPUS.Main.OpusBuild.General)]
        public void Update2741()
        {
            // The five tables are each created only if missing, and all of them come before
            // SpecialFunctionUpdateTba, so that call runs with every one of them in place.
            if (!DM.ObjectExist(ObjectType.Table, "EhelseCodingSystem", "EhelseCodingSystem"))
            {
                DM.CreateTable("EhelseCodingSystem");
            }
            if (!DM.ObjectExist(ObjectType.Table, "TbaServiceType", "TbaServiceType"))
            {
                DM.CreateTable("TbaServiceType");
            }
            if (!DM.ObjectExist(ObjectType.Table, "lnkTbaBusinessTypeEhelseCodingSystem", "lnkTbaBusinessTypeEhelseCodingSystem"))
            {
                DM.CreateTable("lnkTbaBusinessTypeEhelseCodingSystem");
            }
            if (!DM.ObjectExist(ObjectType.Table, "CustomerTbaServiceType", "CustomerTbaServiceType"))
            {
                DM.CreateTable("CustomerTbaServiceType");
            }
            if (!DM.ObjectExist(ObjectType.Table, "lnkCustomerTbaServiceTypeEmployee", "lnkCustomerTbaServiceTypeEmployee"))
            {
                DM.CreateTable("lnkCustomerTbaServiceTypeEmployee");
            }

            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateTba();
        }

        [OpusDB(2728, OpusAppVer.Opus71, 2728, OPUS.Main.OpusBuild.General)]
        public void Update2728()
        {
            // Writes true for IsOnlyAvailableObjectsInPreBooking into the Setting predefined
            // table, keyed by the enum's int value.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.IsOnlyAvailableObjectsInPreBooking, true);
        }

        [OpusDB(2722, OpusAppVer.Opus71, 2722, OPUS.Main.OpusBuild.General)]
        public void Update2722()
        {
            // Uses the same call shape as Update2728 and Update2768, here writing true for
            // IsBusinessNoInLodri.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.IsBusinessNoInLodri, true);
        }
    }
}
