/*
 * Brings the database schema and predefined data forward one numbered step per method, each tagged
 * with an OpusDB attribute whose first and third arguments repeat the step number in the method
 * name. Most steps use DM helpers: ObjectExist checks guard CreateField, CreateTable,
 * CreateForeignKey and DeleteField, so such a step can run on a database that already has the
 * change, while CreateSP, CreateView and UpdatePreDefValue calls are unguarded. Where no helper
 * fits, raw SQL goes through MSSQLDM, and ExecuteSQLAdapter or ExecuteSQLScalar read rows back to
 * drive per-row backfills. Some steps build on earlier ones, such as Update1605 resizing the
 * tables Update1604 creates, or Update1594 setting the column that Update1583 or Update1588 adds.
 * Several methods have empty bodies.
 */
using System;
using OPUS.Main;
using System.Data;
using OPUS.BusinessLogic;
namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        #region Updates

        /// <summary>
        /// Marks 21 Setting entries, ids 237 through 257, through UpdatePreDefValue on the
        /// predefined Setting table, and only then recreates the GetRegSettingGroup procedure.
        /// </summary>
        [OpusDB(1562, OpusAppVer.Opus62, 1562, OPUS.Main.OpusBuild.General)]
        public void Update1562()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 237, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 238, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 239, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 240, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 241, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 242, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 243, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 244, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 245, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 246, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 247, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 248, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 249, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 250, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 251, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 252, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 253, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 254, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 255, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 256, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 257, true);
            DM.CreateSP("GetRegSettingGroup");
        }

        [OpusDB(1563, OpusAppVer.Opus62, 1563, OPUS.Main.OpusBuild.General)]
        public void Update1563()
        {

            // The column is added only when missing, so a repeated run skips it; the view and the
            // three procedures below are called unconditionally.
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "ResponsibilityNo"))
            {
                DM.CreateField("BusinessActor", "ResponsibilityNo");
            }

            DM.CreateView("Business");

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("GetBusinessWithEcoSettings");
        }

        [OpusDB(1565, OpusAppVer.Opus62, 1565, OPUS.Main.OpusBuild.General)]
        public void Update1565()
        {
            // Five PermissionEntity entries, ids 109 to 113, each passed with true.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 109, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 111, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 112, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 113, true);
        }

        /// <summary>
        /// Tagged for the Sweden build, as are Update1570 and Update1609; Update1609 later calls
        /// UpdateField on TransReg.AnsvarID again with an extra true argument.
        /// </summary>
        [OpusDB(1566, OpusAppVer.Opus62, 1566, OpusBuild.Sweden)]
        public void Update1566()
        {
            DM.UpdateField("TransReg", "AnsvarID", FieldType.opBigInt);
            DM.UpdateField("Saldo", "AnsvarID", FieldType.opBigInt);
        }

        [OpusDB(1568, OpusAppVer.Opus62, 1568, OPUS.Main.OpusBuild.General)]
        public void Update1568()
        {
            DM.CreateSP("CreateNewPriceList");
        }

        [OpusDB(1569, OpusAppVer.Opus62, 1569, OPUS.Main.OpusBuild.General)]
        public void Update1569()
        {
            // Table creation is guarded here, while the two inserts below carry their own guards
            // inside the SQL.
            if (!DM.ObjectExist(ObjectType.Table, "INI", "INI"))
                DM.CreateTable("INI");

            // Seeds INI with one row holding Audit = 1 only when COUNT(Audit) is 0; COUNT on a
            // column skips NULLs, so a table whose rows all have NULL Audit also receives the seed
            // row.
            MSSQLDM.ExecuteSQL("IF ((SELECT Count(Audit) FROM INI) IN (0)) INSERT INTO INI (Audit) VALUES (1)");
            // Writes one starting Audit row only when Audit is empty, so running the step again
            // adds nothing; the row takes GETDATE() and fixed ids.
            MSSQLDM.ExecuteSQL("IF ((SELECT Count(ID) FROM Audit) IN (0)) INSERT INTO Audit (TimeStamp, ClientId, SessionID, LoginID, TypeID, EventID, SeverityID, Comment, WorkerID, CompanyID, PatientID, TableID, RecordID, CodeID) VALUES (GETDATE(), 0,1,1,1,0,0,'Started Audit',0,0,0,0,0,0)");

        }

        [OpusDB(1570, OpusAppVer.Opus62, 1570, OpusBuild.Sweden)]
        public void Update1570()
        {

            // The three Business_ID columns must exist before the UPDATE loop below writes into
            // them.
            if (!DM.ObjectExist(ObjectType.Column, "Ansvar", "Business_ID"))
                DM.CreateField("Ansvar", "Business_ID");
            if (!DM.ObjectExist(ObjectType.Column, "Saldo", "Business_ID"))
                DM.CreateField("Saldo", "Business_ID");
            if (!DM.ObjectExist(ObjectType.Column, "TransReg", "Business_ID"))
                DM.CreateField("TransReg", "Business_ID");
            string lastError = "";
            int terminalId = 0;
            // Pairs each business actor with the Ansvar rows whose RakenskapsID equals its
            // businesslicenseid; because this is an inner join, an actor with no matching Ansvar
            // row yields no row and is left untouched.
            DataSet data = MSSQLDM.ExecuteSQLAdapter("select ActorID, businesslicenseid , ansvarid from businessactor inner join Ansvar on businessactor.businesslicenseid = Ansvar.RakenskapsID", ref terminalId, ref lastError);
            if (data.Tables.Count > 0)
            {
                // For each pair, the same ActorID goes into the Saldo, TransReg and Ansvar rows
                // sharing that AnsvarID. The row indexer finds AnsvarID although the query names
                // it ansvarid, since DataRow column lookup falls back to a case-insensitive match.
                // The unboxing casts need ActorID to come back as int and AnsvarID as bigint,
                // otherwise they throw InvalidCastException. Example: ActorID 12 with AnsvarID
                // 4000000000 issues three UPDATEs ending in WHERE AnsvarID = 4000000000.
                for (int i = 0; i < data.Tables[0].Rows.Count; i++)
                {
                    MSSQLDM.ExecuteSQL("UPDATE Saldo SET Business_ID = " + ((int)data.Tables[0].Rows[i]["ActorID"]).ToString() +
                        " WHERE AnsvarID = " + ((Int64)data.Tables[0].Rows[i]["AnsvarID"]).ToString());
                    MSSQLDM.ExecuteSQL("UPDATE TransReg SET Business_ID = " + ((int)data.Tables[0].Rows[i]["ActorID"]).ToString() +
                        " WHERE AnsvarID = " + ((Int64)data.Tables[0].Rows[i]["AnsvarID"]).ToString());
                    MSSQLDM.ExecuteSQL("UPDATE Ansvar SET Business_ID = " + ((int)data.Tables[0].Rows[i]["ActorID"]).ToString() +
                        " WHERE AnsvarID = " + ((Int64)data.Tables[0].Rows[i]["AnsvarID"]).ToString());
                }
            }


            // The foreign keys are created only after the loop has filled Business_ID, and each
            // only if its name is not already present.
            if (!DM.ObjectExist(ObjectType.ForeignKey, "Ansvar", "FK_Ansvar_BusinessActor_Actor_ID"))
                DM.CreateForeignKey("Ansvar", "FK_Ansvar_BusinessActor_Actor_ID");
            if (!DM.ObjectExist(ObjectType.ForeignKey, "Saldo", "FK_Saldo_BusinessActor_Actor_ID"))
                DM.CreateForeignKey("Saldo", "FK_Saldo_BusinessActor_Actor_ID");
            if (!DM.ObjectExist(ObjectType.ForeignKey, "TransReg", "FK_TransReg_BusinessActor_Actor_ID"))
                DM.CreateForeignKey("TransReg", "FK_TransReg_BusinessActor_Actor_ID");

        }

        [OpusDB(1572, OpusAppVer.Opus62, 1572, OPUS.Main.OpusBuild.General)]
        public void Update1572()
        {
            // Two MaterialItem columns, each added only when absent; Update1613 later sets Amount
            // to varchar of length 5.
            if (!DM.ObjectExist(ObjectType.Column, "MaterialItem", "Amount"))
                DM.CreateField("MaterialItem", "Amount");
            if (!DM.ObjectExist(ObjectType.Column, "MaterialItem", "Measurement"))
                DM.CreateField("MaterialItem", "Measurement");
        }

        [OpusDB(1573, OpusAppVer.Opus62, 1573, OPUS.Main.OpusBuild.General)]
        public void Update1573()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CashBalance", "Comment"))
                DM.CreateField("CashBalance", "Comment");
        }

        [OpusDB(1574, OpusAppVer.Opus62, 1574, OPUS.Main.OpusBuild.General)]
        public void Update1574()
        {
            if (!DM.ObjectExist(ObjectType.Table, "NoNAV0807", "NoNAV0807"))
                DM.CreateTable("NoNAV0807");
        }

        [OpusDB(1576, OpusAppVer.Opus62, 1576, OPUS.Main.OpusBuild.General)]
        public void Update1576()
        {
            DM.CreateSP("SelectCustomer");
        }

        /// <summary>
        /// Empty body; running this step changes nothing.
        /// </summary>
        [OpusDB(1577, OpusAppVer.Opus62, 1577, OPUS.Main.OpusBuild.General)]
        public void Update1577()
        {
        }

        [OpusDB(1578, OpusAppVer.Opus62, 1578, OPUS.Main.OpusBuild.General)]
        public void Update1578()
        {
            // Sets Treatment.InternalCode to varchar of length 12 before the two record-text
            // procedures are recreated.
            DM.UpdateField("Treatment", "InternalCode", FieldType.opVarchar, 12);
            DM.CreateSP("UpdateRecordTextView");
            DM.CreateSP("InsertRecordTextView");
        }

        [OpusDB(1579, OpusAppVer.Opus62, 1579, OPUS.Main.OpusBuild.General)]
        public void Update1579()
        {
            DM.CreateSP("SelectMaterialBondingColor");
            //Update the treatments with TreatmentcodeID 20800 and 20900 to new ID :: 26200 and 29400
            MSSQLDM.ExecuteSQL("delete from lnkMaterialTreatmentCode where TreatmentCode_ID in (29300,29310,29320,29396)");
            // The delete of the four codes runs before the two remaps, and the remaps touch only
            // links still on 20800 or 20900, leaving all other codes alone.
            MSSQLDM.ExecuteSQL("update lnkMaterialTreatmentCode set TreatmentCode_ID = 26200 where TreatmentCode_ID = 20800");
            MSSQLDM.ExecuteSQL("update lnkMaterialTreatmentCode set TreatmentCode_ID = 29400 where TreatmentCode_ID = 20900");
        }

        [OpusDB(1580, OpusAppVer.Opus62, 1580, OPUS.Main.OpusBuild.General)]
        public void Update1580()
        {
        }

        [OpusDB(1581, OpusAppVer.Opus62, 1581, OPUS.Main.OpusBuild.General)]
        public void Update1581()
        {
            // Rewrites the service address only in rows holding the exact old value, and in each
            // table only if that table exists; rows with any other address stay as they are.
            if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
            {
                MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL ='https://rg.quavoro.se/webservices/rgws.asmx' WHERE DefaultURL = 'http://risk.quavoro.se/webservices/rgws.asmx';");
            }
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
            {
                MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET URL ='https://rg.quavoro.se/webservices/rgws.asmx' WHERE URL = 'http://risk.quavoro.se/webservices/rgws.asmx';");
            }
        }

        [OpusDB(1582, OpusAppVer.Opus62, 1582, OPUS.Main.OpusBuild.General)]
        public void Update1582()
        {
            // Each license column is dropped only if present, so a database that lacks one skips
            // that drop without error.
            if (DM.ObjectExist(ObjectType.Column, "Application", "LicenseCode"))
                DM.DeleteField("Application", "LicenseCode");

            if (DM.ObjectExist(ObjectType.Column, "Application", "LicenseRegDate"))
                DM.DeleteField("Application", "LicenseRegDate");

            if (DM.ObjectExist(ObjectType.Column, "Application", "LicenseModDate"))
                DM.DeleteField("Application", "LicenseModDate");

            DM.CreateSP("SelectApplication");
            DM.CreateSP("SaveApplication");
        }

        [OpusDB(1583, OpusAppVer.Opus62, 1583, OPUS.Main.OpusBuild.General)]
        public void Update1583()
        {
            // The column is added through raw SQL; NOT NULL with DEFAULT 0 makes SQL Server fill 0
            // into every existing row as the column is added.
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
            {
                if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "TestMode"))
                    MSSQLDM.ExecuteSQL("ALTER TABLE RegExternalService ADD TestMode BIT NOT NULL DEFAULT 0;");
            }
        }

        [OpusDB(1584, OpusAppVer.Opus62, 1584, OPUS.Main.OpusBuild.General)]
        public void Update1584()
        {
            // Created here only if missing; Update1596 later drops it when present and recreates
            // it.
            if (!DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI"))
                DM.CreateTable("lnkBetalingEDI");
        }

        [OpusDB(1585, OpusAppVer.Opus62, 1585, OPUS.Main.OpusBuild.General)]
        public void Update1585()
        {
            // Active is added before InsertMedicament and UpdateMedicament are recreated.
            if (!DM.ObjectExist(ObjectType.Column, "Medicament", "Active"))
                DM.CreateField("Medicament", "Active");
            DM.CreateSP("InsertMedicament");
            DM.CreateSP("UpdateMedicament");
        }
        [OpusDB(1586, OpusAppVer.Opus62, 1586, OPUS.Main.OpusBuild.General)]
        public void Update1586()
        {
            DM.CreateSP("InsertRecord");
        }

        [OpusDB(1587, OpusAppVer.Opus62, 1587, OPUS.Main.OpusBuild.General)]
        public void Update1587()
        {
            //Crash in editing CustomerHistory and Announcement when adding a long address
            DM.UpdateField("CustomerHistory", "Address1", FieldType.opVarchar, 50);
            DM.UpdateField("CustomerHistory", "Address2", FieldType.opVarchar, 50);
            DM.UpdateField("Announcement", "Address1", FieldType.opVarchar, 50);
            DM.UpdateField("Announcement", "Address2", FieldType.opVarchar, 50);
        }

        [OpusDB(1588, OpusAppVer.Opus62, 1588, OPUS.Main.OpusBuild.General)]
        public void Update1588()
        {
            // Where Update1583 already added TestMode, this guard makes the step do nothing.
            // Like Update1583, it first checks that the table exists.
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService")
                && !DM.ObjectExist(ObjectType.Column, "RegExternalService", "TestMode"))
                DM.CreateField("RegExternalService", "TestMode");
        }

        /// <summary>
        /// Update1589 and Update1590 carry OpusAppVer.Opus70, while the steps around them carry
        /// Opus62.
        /// </summary>
        [OpusDB(1589, OpusAppVer.Opus70, 1589, OPUS.Main.OpusBuild.General)]
        public void Update1589()
        {
        }

        [OpusDB(1590, OpusAppVer.Opus70, 1590, OPUS.Main.OpusBuild.General)]
        public void Update1590()
        {
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "EDIDato"))
                DM.CreateField("TKassen", "EDIDato");
        }

        [OpusDB(1591, OpusAppVer.Opus62, 1591, OPUS.Main.OpusBuild.General)]
        public void Update1591()
        {
            // Account.Active must exist before the UPDATE and the INSERT below write to it.
            if (!DM.ObjectExist(ObjectType.Column, "Account", "Active"))
                DM.CreateField("Account", "Active");

            // Deactivate account 701 in Account
            MSSQLDM.ExecuteSQL("UPDATE dbo.Account SET Active = 0 WHERE InternNo = 701");

            // Adding new account Present_Kort for all business
            string lastError = "";
            int terminalId = 0;
            // Reads every business actor; each BusinessLicenseID serves as the Accounting_ID of
            // the account rows checked and inserted below.
            DataSet data = MSSQLDM.ExecuteSQLAdapter("SELECT ActorID, BusinessLicenseID FROM BusinessActor ", ref terminalId, ref lastError);
            if (data.Tables.Count > 0)
            {
                int terminal = 0;
                string exError = "";
                string busLicense = "";

                for (int i = 0; i < data.Tables[0].Rows.Count; i++)
                {
                    busLicense = data.Tables[0].Rows[i]["BusinessLicenseID"].ToString();
                    long licenseNo;
                    // A license id that does not parse as a long is skipped. Parsing and printing
                    // it back normalises the text spliced into the SQL: " 0042" parses to 42 and
                    // becomes "42".
                    if (!long.TryParse(busLicense, out licenseNo))
                        continue;
                    busLicense = licenseNo.ToString();
                    // Counts accounts with InternNo 702 for this license, and the insert runs only
                    // when that count is exactly 0. If the scalar comes back null, count is null,
                    // the comparison is false, and nothing is inserted.
                    int? count = (int?)MSSQLDM.ExecuteSQLScalar("Select count(InternNo) from Account WHERE Accounting_ID = " + busLicense + " AND InternNo = 702", ref terminal, ref exError);
                    if (count == 0)
                        MSSQLDM.ExecuteSQL("INSERT INTO dbo.Account([Accounting_ID],[InternNo],[ExternNo],[AccountName],[AccountType],[AccountOwner], [Active]) VALUES(" + busLicense + ",702,3113,'Presentkort',3,2,1) ");
                }
            }
        }
        [OpusDB(1592, OpusAppVer.Opus62, 1592, OPUS.Main.OpusBuild.General)]
        public void Update1592()
        {
            if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
            {
                // Changes DisplayFields only in the row whose ServiceName equals the given name,
                // and only if ExternalService exists.
                MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 543 WHERE ServiceName = 'Praktikertjänst';");
            }
        }

        [OpusDB(1593, OpusAppVer.Opus62, 1593, OPUS.Main.OpusBuild.General)]
        public void Update1593()
        {

        }

        [OpusDB(1594, OpusAppVer.Opus62, 1594, OPUS.Main.OpusBuild.General)]
        public void Update1594()
        {
            // Sets TestMode to 1 in every row, replacing the 0 that Update1583 gave existing rows;
            // skipped when either the table or the column is missing.
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService") 
                && DM.ObjectExist(ObjectType.Column, "RegExternalService", "TestMode")
                )
            {
                MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET TestMode = 1;");
            }
        }

        [OpusDB(1595, OpusAppVer.Opus62, 1595, OPUS.Main.OpusBuild.General)]
        public void Update1595()
        {
            // Dropped through raw ALTER TABLE, and only when the named key exists, so a repeated
            // run does nothing.
            if (DM.ObjectExist(ObjectType.ForeignKey, "lnkBookingTreatment", "FK_lnkBookingTreatment_PriceList_GUID"))
            {
                MSSQLDM.ExecuteSQL("ALTER TABLE lnkBookingTreatment DROP FK_lnkBookingTreatment_PriceList_GUID ");
            }

        }

        
        [OpusDB(1596, OpusAppVer.Opus62, 1596, OPUS.Main.OpusBuild.General)]
        public void Update1596()
        {
           
            // Unlike Update1584, this drops the table when it is present and always creates it
            // again, so any rows it held are gone after this step.
            if (DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI"))            
            {
                MSSQLDM.ExecuteSQL("DROP TABLE lnkBetalingEDI ");
            }

            DM.CreateTable("lnkBetalingEDI");
        }

        /// <summary>
        /// Update1597 through Update1603 all have empty bodies.
        /// </summary>
        [OpusDB(1597, OpusAppVer.Opus62, 1597, OPUS.Main.OpusBuild.General)]
        public void Update1597()
        {
           
        }

        [OpusDB(1598, OpusAppVer.Opus62, 1598, OPUS.Main.OpusBuild.General)]
        public void Update1598()
        {
        }

        [OpusDB(1599, OpusAppVer.Opus62, 1599, OPUS.Main.OpusBuild.General)]
        public void Update1599()
        {
        }

        [OpusDB(1600, OpusAppVer.Opus62, 1600, OPUS.Main.OpusBuild.General)]
        public void Update1600()
        {
        }

        [OpusDB(1601, OpusAppVer.Opus62, 1601, OPUS.Main.OpusBuild.General)]
        public void Update1601()
        {
        }

        [OpusDB(1602, OpusAppVer.Opus62, 1602, OPUS.Main.OpusBuild.General)]
        public void Update1602()
        {
        }

        [OpusDB(1603, OpusAppVer.Opus62, 1603, OPUS.Main.OpusBuild.General)]
        public void Update1603()
        {
        }

        [OpusDB(1604, OpusAppVer.Opus62, 1604, OPUS.Main.OpusBuild.General)]
        public void Update1604()
        {
            // Each table is created only when absent; Update1605 then sets the size of one
            // varbinary column in each.
            if(!DM.ObjectExist(ObjectType.Table, "CommunicationTemplate", "CommunicationTemplate"))
            {
                DM.CreateTable("CommunicationTemplate");
            }
            if(!DM.ObjectExist(ObjectType.Table, "DentalRecordCommunicationItem", "DentalRecordCommunicationItem"))
            {
                DM.CreateTable("DentalRecordCommunicationItem");
            }
        }

        [OpusDB(1605, OpusAppVer.Opus62, 1605, OPUS.Main.OpusBuild.General)]
        public void Update1605()
        {
            // Sets both content columns to varbinary of length 8000; Update1610 may change them
            // again on some servers.
            DM.UpdateField("CommunicationTemplate", "TemplateContent", FieldType.opVarbinary, 8000);
            DM.UpdateField("DentalRecordCommunicationItem", "CommunicationContent", FieldType.opVarbinary, 8000);
        }

        [OpusDB(1606, OpusAppVer.Opus62, 1606, OPUS.Main.OpusBuild.General)]
        public void Update1606()
        {
            // Update1606, Update1607 and Update1608 each mark one further PermissionEntity id:
            // 114, 115 and 116.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 114, true);
        }

        [OpusDB(1607, OpusAppVer.Opus62, 1607, OPUS.Main.OpusBuild.General)]
        public void Update1607()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 115, true);
        }

        [OpusDB(1608, OpusAppVer.Opus62, 1608, OPUS.Main.OpusBuild.General)]
        public void Update1608()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 116, true);
        }

        [OpusDB(1609, OpusAppVer.Opus62, 1609, OpusBuild.Sweden)]
        public void Update1609()
        {
            // Same column as Update1566, now with an extra true argument.
            DM.UpdateField("TransReg", "AnsvarID", FieldType.opBigInt, true);
        }

        [OpusDB(1610, OpusAppVer.Opus62, 1610, OPUS.Main.OpusBuild.General)]
        public void Update1610()
        {
            bool IsMsl90or100 = false;
            string exMess = "";
            int returnNum = 0;
            // Dividing @@microsoftversion by 0x01000000, which is 2^24, keeps only the bits above
            // the low 24, and the result is read here as the server's major version.
            DataSet data = MSSQLDM.ExecuteSQLAdapter("select @@microsoftversion / 0x01000000 AS Version", ref returnNum, ref exMess);
            // If the query returns no table or no row, the flag stays false and both fields are
            // left unchanged.
            if (data.Tables.Count > 0 && data.Tables[0].Rows.Count > 0)
            {
                // The comparison is on the string form, so only the values 9 and 10 set the flag;
                // for example, 11 or 15 falls to the else branch.
                if (data.Tables[0].Rows[0]["Version"].ToString() == "10")
                {
                    IsMsl90or100 = true;
                }
                else if (data.Tables[0].Rows[0]["Version"].ToString() == "9")
                {
                    IsMsl90or100 = true;
                }
                else
                {
                    IsMsl90or100 = false;
                }
            }
            if(IsMsl90or100)
            {
                // Length 0 is passed only on those servers; on any other server the 8000 length
                // from Update1605 stays.
                DM.UpdateField("CommunicationTemplate", "TemplateContent", FieldType.opVarbinary, 0);
                DM.UpdateField("DentalRecordCommunicationItem", "CommunicationContent", FieldType.opVarbinary, 0);
            }
        }

        [OpusDB(1611, OpusAppVer.Opus62, 1611, OPUS.Main.OpusBuild.General)]
        public void Update1611()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 5, true);
        }

        [OpusDB(1612, OpusAppVer.Opus62, 1612, OPUS.Main.OpusBuild.General)]
        public void Update1612()
        {
            DM.CreateSP("SelectBookingModelDynamicByID");
        }

        [OpusDB(1613, OpusAppVer.Opus62, 1613, OPUS.Main.OpusBuild.General)]
        public void Update1613()
        {
            // Changes MaterialItem.Amount, added by Update1572, to varchar of length 5, with the
            // same trailing true as Update1609.
            DM.UpdateField("MaterialItem", "Amount", FieldType.opVarchar, 5, true);
        }

        [OpusDB(1614, OpusAppVer.Opus62, 1614, OPUS.Main.OpusBuild.General)]
        public void Update1614()
        {
            // Marks the framePDocument entity first, then removes the frameAssainan entity in the
            // lines below.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.framePDocument, true);

            // Permission rows for frameAssainan are deleted before its PermissionEntity value, so
            // no Permission row is left pointing at the removed id. The IN list holds a single id:
            // with an enum value of, say, 7 the statement reads DELETE FROM Permission WHERE
            // PermissionEntity_ID IN (7).
            string sqlRemoveTablePerms = "DELETE FROM Permission WHERE PermissionEntity_ID IN (";
            sqlRemoveTablePerms = sqlRemoveTablePerms + ((int)Entity.frameAssainan).ToString() + ")";
            MSSQLDM.ExecuteSQL(sqlRemoveTablePerms);

            DM.DeletePreDefValue("PermissionEntity", (int)Entity.frameAssainan);
        }

        [OpusDB(1615, OpusAppVer.Opus62, 1615, OPUS.Main.OpusBuild.General)]
        public void Update1615()
        {
            // Sets the three text columns of both MaterialItem and MaterialRegister to varchar of
            // length 50, with the same trailing true as Update1613.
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
        }

        [OpusDB(1617, OpusAppVer.Opus62, 1617, OPUS.Main.OpusBuild.General)]
        public void Update1617()
        {
            // Priority is added only when missing, before the three employee-resource procedures
            // are recreated.
            if (!DM.ObjectExist(ObjectType.Column, "lnkEmployeeResource", "Priority"))
                DM.CreateField("lnkEmployeeResource", "Priority");

            DM.CreateSP("SelectEmployeeResourceByEmployeeID");
            DM.CreateSP("InsertEmployeeResource");
            DM.CreateSP("UpdateEmployeeResource");
        }

        [OpusDB(1618, OpusAppVer.Opus62, 1618, OPUS.Main.OpusBuild.General)]
        public void Update1618()
        {
            // Update1621 repeats this call for frameArticle and then adjusts the stored permission
            // values.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)Entity.frameArticle), true);
        }

        [OpusDB(1619, OpusAppVer.Opus62, 1619, OPUS.Main.OpusBuild.General)]
        public void Update1619()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 258, true);
        }

        [OpusDB(1620, OpusAppVer.Opus62, 1620, OPUS.Main.OpusBuild.General)]
        public void Update1620()
        {
            // Five output file columns, each added only when absent.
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

        [OpusDB(1621, OpusAppVer.Opus62, 1621, OPUS.Main.OpusBuild.General)]
        public void Update1621()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)Entity.frameArticle), true);
            // Sets bit 0 on every nonzero permission of this entity that lacks it. Permission NOT
            // IN (Permission | 1) holds only when bit 0 is clear, so adding 1 sets exactly that
            // bit. Example: 6 gives 6 | 1 = 7, which differs, so 6 becomes 7; 7 gives 7 and is
            // excluded; 0 is excluded by the last condition.
            MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = (Permission + 1) WHERE  permissionentity_id = " + ((int)Entity.frameArticle).ToString() + " AND Permission NOT IN (Permission | 1) AND Permission != 0;");
        }

        [OpusDB(1622, OpusAppVer.Opus62, 1622, OPUS.Main.OpusBuild.General)]
        public void Update1622()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 259, true);
        }

        [OpusDB(1623, OpusAppVer.Opus62, 1623, OPUS.Main.OpusBuild.General)]
        public void Update1623()
        {
        }

        [OpusDB(1624, OpusAppVer.Opus62, 1624, OPUS.Main.OpusBuild.General)]
        public void Update1624()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 260, true);
        }

        [OpusDB(1625, OpusAppVer.Opus62, 1625, OPUS.Main.OpusBuild.General)]
        public void Update1625()
        {
            // Same pattern as Update1614: marks frameCommunicationTemplate, deletes the Permission
            // rows for frameFrameSetting, then deletes that entity's predefined value.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)Entity.frameCommunicationTemplate), true);
            string sqlRemoveTablePerms = "DELETE FROM Permission WHERE PermissionEntity_ID IN (";
            sqlRemoveTablePerms = sqlRemoveTablePerms + ((int)Entity.frameFrameSetting).ToString() + ")";
            MSSQLDM.ExecuteSQL(sqlRemoveTablePerms);
            DM.DeletePreDefValue("PermissionEntity", (int)Entity.frameFrameSetting);
        }

        [OpusDB(1626, OpusAppVer.Opus62, 1626, OPUS.Main.OpusBuild.General)]
        public void Update1626()
        {
            // Overwrites every Permission row for framePDocument with 192, whatever value it held
            // before.
            MSSQLDM.ExecuteSQL(string.Format("UPDATE Permission SET Permission = 192 WHERE PermissionEntity_ID = {0}", (int)Entity.framePDocument));
        }

        [OpusDB(1627, OpusAppVer.Opus62, 1627, OPUS.Main.OpusBuild.General)]
        public void Update1627()
        {
        }

        [OpusDB(1628, OpusAppVer.Opus62, 1628, OPUS.Main.OpusBuild.General)]
        public void Update1628()
        {
            // Both columns are added before the ten user procedures below are recreated, and the
            // Setting ids 261 to 263 are marked last.
            if (!DM.ObjectExist(ObjectType.Column, "ExternalUser", "PasswordExpires"))
                DM.CreateField("ExternalUser", "PasswordExpires");

            if (!DM.ObjectExist(ObjectType.Column, "User", "ForceUpdatePassword"))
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

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 261, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 262, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 263, true);
        }
        [OpusDB(1629, OpusAppVer.Opus62, 1629, OPUS.Main.OpusBuild.General)]
        public void Update1629()
        {
            // Calls UpdatePreDefValue again for the same Setting ids 261 to 263 that Update1628
            // marked.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 261, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 262, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 263, true);
        }

        [OpusDB(1630, OpusAppVer.Opus62, 1630, OPUS.Main.OpusBuild.General)]
        public void Update1630()
        {
            // Marks frameRunMain and then sets every Permission row for it to 192, as Update1626
            // does for framePDocument.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)Entity.frameRunMain), true);
            MSSQLDM.ExecuteSQL(string.Format("UPDATE Permission SET Permission = 192 WHERE PermissionEntity_ID = {0}", (int)Entity.frameRunMain));
        }

        [OpusDB(1631, OpusAppVer.Opus62, 1631, OPUS.Main.OpusBuild.General)]
        public void Update1631()
        {
            // Parent_PreblockID is added only when missing, before the two Preblock procedures are
            // recreated.
            if (!DM.ObjectExist(ObjectType.Column, "Preblock", "Parent_PreblockID"))
                DM.CreateField("Preblock", "Parent_PreblockID");
            DM.CreateSP("UpdatePreblock");
            DM.CreateSP("InsertPreblock");
        }
        #endregion
    }
}
