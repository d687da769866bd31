/*
 * Applies a numbered series of database changes, one public method per update number, each tagged
 * with an OpusDB attribute whose first and third arguments repeat the method's number; the numbers
 * run from 2173 to 2283 and are not contiguous. Schema changes (columns, tables, indexes, views,
 * stored procedures and predefined values) go through the shared DM object, while data fixes are
 * sent as raw T-SQL through MSSQLDM.ExecuteSQL. Most column, table and index steps first ask
 * DM.ObjectExist and create only what is absent, so a repeated run skips those steps. CreateSP,
 * CreateView and most ExecuteSQL calls run with no guard. Several methods have empty bodies, and
 * inside each method the steps run in the order written.
 */
using System;
using System.Text;
using System.Windows.Forms;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        /// <summary>
        /// Calls CreateSP for SP_SelectApplication with no ObjectExist check, so the call is made
        /// every time this update runs. The same unguarded pattern is used for every CreateSP and
        /// CreateView call in this file.
        /// </summary>
        [OpusDB(2173, OpusAppVer.Opus71, 2173, OPUS.Main.OpusBuild.General)]
        public void Update2173()
        {
            DM.CreateSP(Procedures.SP_SelectApplication);
        }

        [OpusDB(2174, OpusAppVer.Opus71, 2174, OPUS.Main.OpusBuild.General)]
        public void Update2174()
        {
            // The existence check and the creation name the same table and field constants. The
            // column is therefore added only when absent, and a database that already has SentDate
            // is left unchanged.
            if (!DM.ObjectExist(ObjectType.Column, ExportedInvoiceBatch.Name, ExportedInvoiceBatch.Fields.SentDate))
            {
                DM.CreateField(ExportedInvoiceBatch.Name, ExportedInvoiceBatch.Fields.SentDate);
            }
        }

        [OpusDB(2175, OpusAppVer.Opus71, 2175, OPUS.Main.OpusBuild.General)]
        public void Update2175()
        {
            // The column name is the literal "Active" rather than a Fields constant. The check and
            // the creation must spell it identically, or the guard would not match the column it
            // protects.
            if (!DM.ObjectExist(ObjectType.Column, CustomerHistory.Name, "Active"))
            {
                DM.CreateField(CustomerHistory.Name, "Active");
            }
        }


        [OpusDB(2176, OpusAppVer.Opus71, 2176, OPUS.Main.OpusBuild.General)]
        public void Update2176()
        {
            // The setting value is updated before any schema change. It is unguarded, so it runs
            // again on every invocation.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Setting.Name], (int)SettingCodes.UsePKIAuthentication, true);

            // The table name is the literal "User". Both PKI-related columns are added only if
            // missing.
            if (!DM.ObjectExist(ObjectType.Column, "User", "UsePKILogin"))
            {
                DM.CreateField("User", "UsePKILogin");
            }

            if (!DM.ObjectExist(ObjectType.Column, ExternalUser.Name, ExternalUser.Fields.PKIData))
            {
                DM.CreateField(ExternalUser.Name, ExternalUser.Fields.PKIData);
            }

            // The three procedures are rebuilt after both new columns exist. Any procedure text
            // that refers to UsePKILogin or PKIData therefore finds the columns in place.
            DM.CreateSP(Procedures.SP_SelectUserList);
            DM.CreateSP(Procedures.SP_SelectExternalUserByUserName);
            DM.CreateSP(Procedures.SP_SelectUserByUsername);
        }

        [OpusDB(2177, OpusAppVer.Opus71, 2177, OPUS.Main.OpusBuild.General)]
        public void Update2177()
        {
            if (!DM.ObjectExist(ObjectType.Column, Resource.Name, "Active"))
            {
                DM.CreateField(Resource.Name, "Active");
            }
            // Updates the predefined PermissionEntity row for Entity.Worklist, the same way
            // Setting values are updated elsewhere in this file. Only the lookup table key
            // differs.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PermissionEntity.Name], (int)Entity.Worklist, true);
        }

        /// <summary>
        /// Empty body: invoking this update changes nothing in the database.
        /// </summary>
        [OpusDB(2178, OpusAppVer.Opus71, 2178, OPUS.Main.OpusBuild.General)]
        public void Update2178()
        {
        }

        [OpusDB(2179, OpusAppVer.Opus71, 2179, OPUS.Main.OpusBuild.General)]
        public void Update2179()
        {
            // For ObjectType.Table checks, the table name is passed as both the owner and the
            // object name. The same convention appears in 2181, 2216, 2219 and 2283.
            if (!DM.ObjectExist(ObjectType.Table, EprescriptionNorway.Name, EprescriptionNorway.Name))
            {
                DM.CreateTable(EprescriptionNorway.Name);
            }
        }

        [OpusDB(2180, OpusAppVer.Opus71, 2180, OPUS.Main.OpusBuild.General)]
        public void Update2180()
        {
            StringBuilder strSql = new StringBuilder();
            // The batch holds two independent IF blocks. The first inserts the ExternalService row
            // only when no row has that GUID. The second inserts the registration only when no
            // RegExternalService row refers to that GUID. Example: if the service row exists but
            // no registration does, only the second INSERT runs. On a rerun both counts are at
            // least 1, so nothing is inserted.
            strSql.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09') < 1) ");
            strSql.AppendLine("BEGIN ");
            strSql.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            strSql.AppendLine("VALUES ('E76DE60D-73C1-44F5-942C-351C36BB7D09','E-resept Forskrivningsmodul',9,0,6,'eResept.Forskrivningsmodul.1','Create user in FM')");
            strSql.AppendLine("END ");
            strSql.AppendLine("IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09') < 1) ");
            strSql.AppendLine("BEGIN ");
            strSql.AppendLine("INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL,UserName, Password, Active, ButtonCaptions)");
            // The registration row refers to the service through the same GUID literal that the
            // first block checks and inserts. The two literals must stay identical or the rows
            // would not link.
            strSql.AppendLine("VALUES ('C7472069-6B01-4E17-B0D1-29C22C096817','E76DE60D-73C1-44F5-942C-351C36BB7D09',NULL,NULL,NULL,'eResept.Forskrivningsmodul.1','OpusFM',NULL,1, '')");
            strSql.AppendLine("END ");
            // AppendLine puts each clause on its own line. The whole batch, both checks and both
            // inserts, is sent in a single ExecuteSQL call.
            MSSQLDM.ExecuteSQL(strSql.ToString());
        }

        [OpusDB(2181, OpusAppVer.Opus71, 2181, OPUS.Main.OpusBuild.General)]
        public void Update2181()
        {
            // The base table is handled before PermissionHistory, so it exists when
            // PermissionHistory and its foreign key to the base are created.
            if (!DM.ObjectExist(ObjectType.Table, PermissionHistoryBase.Name, PermissionHistoryBase.Name))
            {
                // A freshly created table takes the CreateTable path only. The column add and drop
                // in the else branch apply only to a table that already existed.
                DM.CreateTable(PermissionHistoryBase.Name);
            }
            else
            {
                // On an existing table, User_ID is added if missing and UserGroup_GUID is dropped
                // if present. A second run finds User_ID present and UserGroup_GUID gone, so it
                // does nothing.
                if (!DM.ObjectExist(ObjectType.Column, PermissionHistoryBase.Name, PermissionHistoryBase.Fields.User_ID))
                    DM.CreateField(PermissionHistoryBase.Name, PermissionHistoryBase.Fields.User_ID);

                if (DM.ObjectExist(ObjectType.Column, PermissionHistoryBase.Name, PermissionHistoryBase.Fields.UserGroup_GUID))
                    DM.DeleteField(PermissionHistoryBase.Name, PermissionHistoryBase.Fields.UserGroup_GUID);
            }


            if (!DM.ObjectExist(ObjectType.Table, PermissionHistory.Name, PermissionHistory.Name))
            {
                DM.CreateTable(PermissionHistory.Name);
            }
            else
            {
                // The foreign key is checked by its exact name. It is created only on an existing
                // PermissionHistory table that lacks a key with that name.
                if (!DM.ObjectExist(ObjectType.ForeignKey, PermissionHistory.Name, "FK_PermissionHistory_PermissionHistoryBase_ID"))
                    DM.CreateForeignKey(PermissionHistory.Name, "FK_PermissionHistory_PermissionHistoryBase_ID");
            }
        }

        /// <summary>
        /// Empty body, like 2183, 2188 and the other bodiless updates below.
        /// </summary>
        [OpusDB(2182, OpusAppVer.Opus71, 2182, OPUS.Main.OpusBuild.General)]
        public void Update2182()
        {
        }


        [OpusDB(2183, OpusAppVer.Opus71, 2183, OPUS.Main.OpusBuild.General)]
        public void Update2183()
        {
        }

        [OpusDB(2184, OpusAppVer.Opus71, 2184, OPUS.Main.OpusBuild.General)]
        public void Update2184()
        {
            // Adds NewPermission to PermissionHistory. That table is guaranteed to exist here only
            // if update 2181 ran first.
            if (!DM.ObjectExist(ObjectType.Column, PermissionHistory.Name, PermissionHistory.Fields.NewPermission))
                DM.CreateField(PermissionHistory.Name, PermissionHistory.Fields.NewPermission);
        }

        [OpusDB(2185, OpusAppVer.Opus71, 2185, OPUS.Main.OpusBuild.General)]
        public void Update2185()
        {
            // The table and column are given as literals rather than constants. The guard and the
            // creation must use the same spelling.
            if (!DM.ObjectExist(ObjectType.Column, "lnkTreatmentMakroTreatment", "Number"))
                DM.CreateField("lnkTreatmentMakroTreatment", "Number");
        }

        [OpusDB(2186, OpusAppVer.Opus71, 2186, OPUS.Main.OpusBuild.General)]
        public void Update2186()
        {
            // The column is added before the customer procedures are rebuilt. Updates 2229 and
            // 2279 repeat this sequence: a new CountyActor column, then the same three CreateSP
            // calls.
            if (!DM.ObjectExist(ObjectType.Column, CountyActor.Name, CountyActor.Fields.InvoiceExportID))
                DM.CreateField(CountyActor.Name, CountyActor.Fields.InvoiceExportID);

            DM.CreateSP(Procedures.SP_SelectCustomer);
            DM.CreateSP(Procedures.SP_InsertCustomer);
            DM.CreateSP(Procedures.SP_UpdateCustomer);
        }

        [OpusDB(2187, OpusAppVer.Opus71, 2187, OPUS.Main.OpusBuild.General)]
        public void Update2187()
        {
            // The same procedure is created again in 2241 and 2282. Each call is unguarded and
            // runs whenever its update runs.
            DM.CreateSP(Procedures.SP_SearchFreeWorkPeriodsBELSAVEL);
        }


        [OpusDB(2188, OpusAppVer.Opus71, 2188, OPUS.Main.OpusBuild.General)]
        public void Update2188()
        {
        }

        [OpusDB(2189, OpusAppVer.Opus71, 2189, OPUS.Main.OpusBuild.General)]
        public void Update2189()
        {
            // SP_InsertRecord is passed to CreateSP here and again in update 2217.
            DM.CreateSP(Procedures.SP_InsertRecord);
        }

        [OpusDB(2190, OpusAppVer.Opus71, 2190, OPUS.Main.OpusBuild.General)]
        public void Update2190()
        {
            // Supply is built with the database culture, and its LoginInfo is set from MSSQLDM
            // before any special function is called. Both special functions run before the
            // Treatment rows are remapped.
            var supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;
            // The update option passed is eSpecialFunctionUpdateOption.Ajourhold, and the offices
            // function runs after it.
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Ajourhold);
            supply.SpecialFunctionUpdateSocialInsuranceOffices();

            // Each statement moves Treatment rows from the GUID in its Where clause to the GUID in
            // its Set clause. None of the six target values is also a source value, so the
            // statements are independent and their order does not matter. Rows already carrying a
            // target value are not matched, so a rerun changes nothing.
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{DDF4CFC5-3C00-464C-B53A-6C4F281B058F}' Where Insurance_Guid='{4A94F2DA-A964-4F17-B73A-7F3EE0855113}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{4C7F6D8D-2D68-4447-A624-078EBD79C2AF}' Where Insurance_Guid='{C4E3BA6D-09C6-45D8-9B8C-0BBE0D86942E}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{18DEBAD2-FFC4-4246-A991-B03516041C60}' Where Insurance_Guid='{5453613C-7B46-4CEF-BB29-BD1CFDBF9D02}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{86F38A1A-E4F8-4DCB-9CC8-62F19AAF98A6}' Where Insurance_Guid='{875E359C-454B-4936-99BD-50C3A0857A3E}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{D47299A1-3560-4A47-BD00-2175FADEAC75}' Where Insurance_Guid='{04E65F1C-D4BA-4937-BD29-D19C93023EEC}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{2F06DC8F-1097-4906-B880-E0B1F9750680}' Where Insurance_Guid='{CC62017C-6526-4BDE-9CF4-2CEA2A349098}'");

        }

        [OpusDB(2191, OpusAppVer.Opus71, 2191, OPUS.Main.OpusBuild.General)]
        public void Update2191()
        {
        }

        [OpusDB(2192, OpusAppVer.Opus71, 2192, OPUS.Main.OpusBuild.General)]
        public void Update2192()
        {
            // A single unguarded procedure rebuild.
            DM.CreateSP(Procedures.SP_SelectRecordTextTables);
        }

        [OpusDB(2193, OpusAppVer.Opus71, 2193, OPUS.Main.OpusBuild.General)]
        public void Update2193()
        {
            StringBuilder strSql = new StringBuilder();
            // The IF runs the UPDATE only when the ExternalService row exists; if it is absent the
            // batch does nothing. When present, ServiceID, DisplayFields and ValidFor are set to
            // 7, 1031 and 1 on every run, whatever values they held before.
            strSql.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = '712f6397-c247-48ea-9ac3-74e2dd4888e8') > 0) ");
            strSql.AppendLine("BEGIN ");
            strSql.AppendLine("Update ExternalService Set ServiceID = 7, DisplayFields = 1031, ValidFor = 1 Where ExternalServiceGUID = '712f6397-c247-48ea-9ac3-74e2dd4888e8'");
            strSql.AppendLine("END ");
            MSSQLDM.ExecuteSQL(strSql.ToString());
        }

        [OpusDB(2194, OpusAppVer.Opus71, 2194, OPUS.Main.OpusBuild.General)]
        public void Update2194()
        {
        }

        [OpusDB(2195, OpusAppVer.Opus71, 2195, OPUS.Main.OpusBuild.General)]
        public void Update2195()
        {
        }

        [OpusDB(2200, OpusAppVer.Opus71, 2200, OPUS.Main.OpusBuild.General)]
        public void Update2200()
        {
            // Adds StatusFreeText to lnkKlinikPasient. Update 2281 later changes this same
            // column's type.
            if (!DM.ObjectExist(ObjectType.Column, lnkKlinikPasient.Name, "StatusFreeText"))
                DM.CreateField(lnkKlinikPasient.Name, "StatusFreeText");
        }


        [OpusDB(2203, OpusAppVer.Opus71, 2203, OPUS.Main.OpusBuild.General)]
        public void Update2203()
        {
            // The EKelaFee column is added before the business procedures and the Business view
            // are rebuilt. Those rebuilds therefore run against a table that already has the
            // column.
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "EKelaFee"))
                DM.CreateField("EconomySettingActor", "EKelaFee");

            DM.CreateSP(Procedures.SP_InsertBusiness);
            DM.CreateSP(Procedures.SP_UpdateBusiness);
            DM.CreateView(Business.Name);
        }

        [OpusDB(2204, OpusAppVer.Opus71, 2204, OPUS.Main.OpusBuild.General)]
        public void Update2204()
        {
        }

        [OpusDB(2205, OpusAppVer.Opus71, 2205, OPUS.Main.OpusBuild.General)]
        public void Update2205()
        {
            // Rebuilds the general free-work-period search procedure, distinct from the BELSAVEL
            // variant used in 2187, 2241 and 2282.
            DM.CreateSP(Procedures.SP_SearchFreeWorkPeriods);
        }


        [OpusDB(2206, OpusAppVer.Opus71, 2206, OPUS.Main.OpusBuild.General)]
        public void Update2206()
        {
        }

        [OpusDB(2207, OpusAppVer.Opus71, 2207, OPUS.Main.OpusBuild.General)]
        public void Update2207()
        {
            var sb = new StringBuilder();

            // Replaces one fixed RegExternalServiceGUID with a new NEWID() value. If no row holds
            // the fixed GUID, zero rows change. After one run the fixed value is gone, so a repeat
            // matches nothing.
            sb.Append("UPDATE RegExternalService \n");
            sb.Append("SET    RegExternalServiceGUID = Newid() \n");
            sb.Append("WHERE  RegExternalServiceGUID = '74908D4C-1FF6-44AE-B9F1-E3358CD0F8B4' ");

            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        [OpusDB(2208, OpusAppVer.Opus71, 2208, OPUS.Main.OpusBuild.General)]
        public void Update2208()
        {
            // Updates two predefined Setting rows in sequence, with the same table and the same
            // final argument.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Setting.Name], (int)SettingCodes.DefaultLongCustomerFindup, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Setting.Name], (int)SettingCodes.LongCustomerFindup, true);
        }

        [OpusDB(2209, OpusAppVer.Opus71, 2209, OPUS.Main.OpusBuild.General)]
        public void Update2209()
        {
        }

        [OpusDB(2210, OpusAppVer.Opus71, 2210, OPUS.Main.OpusBuild.General)]
        public void Update2210()
        {
            // Sets the Name of PermissionEntity row 141, with no existence check. If that row is
            // absent, the statement affects zero rows.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Name='Timebokstatistikk ' WHERE PermissionEntityID=141");
        }

        [OpusDB(2211, OpusAppVer.Opus71, 2211, OPUS.Main.OpusBuild.General)]
        public void Update2211()
        {
            // The ALTER is sent only when the table exists, and it runs before the FileNo index is
            // created. SQL Server refuses ALTER COLUMN on a column that an index depends on, so
            // this order matters.
            if (DM.ObjectExist(ObjectType.Table, InvoicePaymentFile.Name, InvoicePaymentFile.Name))
                 MSSQLDM.ExecuteSQL("Alter Table " + InvoicePaymentFile.Name + " Alter Column " + InvoicePaymentFile.Fields.FileNo + " nvarchar(20) NULL");

            
            // Adds md5Hash if missing. Each index that follows is guarded by its computed name.
            if (!DM.ObjectExist(ObjectType.Column, InvoicePaymentFile.Name, InvoicePaymentFile.Fields.md5Hash))
                DM.CreateField(InvoicePaymentFile.Name, InvoicePaymentFile.Fields.md5Hash);
                        
            // Each index name is built as "IX_" + table name + "_" + field name. For example, a
            // table T and field F give "IX_T_F". The ObjectExist check and CreateIndex must
            // receive the identical computed string.
            if (!DM.ObjectExist(ObjectType.Index, InvoicePaymentFile.Name, "IX_" + InvoicePaymentFile.Name + "_" + InvoicePaymentFile.Fields.System))
                DM.CreateIndex(InvoicePaymentFile.Name, "IX_" + InvoicePaymentFile.Name + "_" + InvoicePaymentFile.Fields.System);

            if (!DM.ObjectExist(ObjectType.Index, InvoicePaymentFile.Name, "IX_" + InvoicePaymentFile.Name + "_" + InvoicePaymentFile.Fields.FileNo))
                DM.CreateIndex(InvoicePaymentFile.Name, "IX_" + InvoicePaymentFile.Name + "_" + InvoicePaymentFile.Fields.FileNo);

            if (!DM.ObjectExist(ObjectType.Index, InvoicePaymentFile.Name, "IX_" + InvoicePaymentFile.Name + "_" + InvoicePaymentFile.Fields.FileCreatedDate))
                DM.CreateIndex(InvoicePaymentFile.Name, "IX_" + InvoicePaymentFile.Name + "_" + InvoicePaymentFile.Fields.FileCreatedDate);

        }

        [OpusDB(2216, OpusAppVer.Opus71, 2216, OPUS.Main.OpusBuild.General)]
        public void Update2216()
        {
            // The XRaySettings table is created if missing. Then the two related Setting values
            // are updated unconditionally.
            if (!DM.ObjectExist(ObjectType.Table, XRaySettings.Name, XRaySettings.Name))
                DM.CreateTable(XRaySettings.Name);
            

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Setting.Name], (int)SettingCodes.XRaySettings, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Setting.Name], (int)SettingCodes.XRaySettings_Header, true);
        }

        [OpusDB(2217, OpusAppVer.Opus71, 2217, OPUS.Main.OpusBuild.General)]
        public void Update2217()
        {
            // Same unguarded SP_InsertRecord rebuild as in update 2189.
            DM.CreateSP(Procedures.SP_InsertRecord);
        }

        [OpusDB(2218, OpusAppVer.Opus71, 2218, OPUS.Main.OpusBuild.General)]
        public void Update2218()
        {
        }

        [OpusDB(2219, OpusAppVer.Opus71, 2219, OPUS.Main.OpusBuild.General)]
        public void Update2219()
        {
            // The Refusals permission entity value is updated before the District and
            // lnkDistrictBusiness tables are created.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PermissionEntity.Name], (int)Entity.Refusals, true);
            if (!DM.ObjectExist(ObjectType.Table, District.Name, District.Name))
                DM.CreateTable(District.Name);
            // District is created before lnkDistrictBusiness. Each is guarded independently, so if
            // only the link table is missing, only it is created.
            if (!DM.ObjectExist(ObjectType.Table, lnkDistrictBusiness.Name, lnkDistrictBusiness.Name))
                DM.CreateTable(lnkDistrictBusiness.Name);

            // Here the lookup key is Table.PermissionType and Table.PermissionEntity rather than a
            // class's Name constant. The two entity updates below pass false as the final
            // argument, where other calls in this file pass true.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Table.PermissionType], (int)PermissionType.AdministrativePermission, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Table.PermissionEntity], (int)Entity.PermissionHistory, false);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Table.PermissionEntity], (int)Entity.ProductionPressure, false);

            var strCommand = new StringBuilder();

            // The OR sets bit 512 on every row of entities 35 and 99 that already has bit 128 set.
            // Example: Permission 130 (128 + 2) becomes 130 | 512 = 642. Permission 2 fails the
            // 128 test and is unchanged. A repeat run leaves 642 as 642, because OR-ing a bit
            // already set changes nothing.
            strCommand.Append("UPDATE Permission \n");
            strCommand.Append("SET    Permission = ( Permission | 512 ) \n");
            strCommand.Append("WHERE  ( Permission & 128 ) = 128 \n");
            strCommand.Append("       AND PermissionEntity_ID IN ( 35, 99 ) ");

            MSSQLDM.ExecuteSQL(strCommand.ToString());


            // The permission and main-data procedures are rebuilt after the permission rows are
            // changed.
            DM.CreateSP(Procedures.SP_SelectUserPermissionList);
            DM.CreateSP(Procedures.SP_SelectMainDataControlFiller);
        }

        [OpusDB(2220, OpusAppVer.Opus71, 2220, OPUS.Main.OpusBuild.General)]
        public void Update2220()
        {
        }

        [OpusDB(2221, OpusAppVer.Opus71, 2221, OPUS.Main.OpusBuild.General)]
        public void Update2221()
        {
        }

        [OpusDB(2222, OpusAppVer.Opus71, 2222, OPUS.Main.OpusBuild.General)]
        public void Update2222()
        {
            // A single predefined PermissionEntity update for Entity.LocalCoveredAmount.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PermissionEntity.Name], (int)Entity.LocalCoveredAmount, true);
        }

        [OpusDB(2223, OpusAppVer.Opus71, 2223, OPUS.Main.OpusBuild.General)]
        public void Update2223()
        {
            // The MsgId column is added before the index on it. Creating the index first would
            // fail while the column is absent.
            if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "MsgId"))
                DM.CreateField("NoNAV0807", "MsgId");

            if (!DM.ObjectExist(ObjectType.Index, "NoNAV0807", "IX_NoNAV0807_MsgId"))
                DM.CreateIndex("NoNAV0807", "IX_NoNAV0807_MsgId");


            // RefID and ApprecSource are added before the three lnkBetalingEDI indexes, two of
            // which are built on those new columns.
            if (!DM.ObjectExist(ObjectType.Column, lnkBetalingEDI.Name, lnkBetalingEDI.Fields.RefID))
                DM.CreateField(lnkBetalingEDI.Name, lnkBetalingEDI.Fields.RefID);

            if (!DM.ObjectExist(ObjectType.Column, lnkBetalingEDI.Name, lnkBetalingEDI.Fields.ApprecSource))
                DM.CreateField(lnkBetalingEDI.Name, lnkBetalingEDI.Fields.ApprecSource);


            // The index names follow the "IX_" + table + "_" + field pattern. The check and
            // CreateIndex receive the same computed string.
            if (!DM.ObjectExist(ObjectType.Index, lnkBetalingEDI.Name, "IX_" + lnkBetalingEDI.Name + "_" + lnkBetalingEDI.Fields.BetalingID))
                DM.CreateIndex(lnkBetalingEDI.Name, "IX_" + lnkBetalingEDI.Name + "_" + lnkBetalingEDI.Fields.BetalingID);

            if (!DM.ObjectExist(ObjectType.Index, lnkBetalingEDI.Name, "IX_" + lnkBetalingEDI.Name + "_" + lnkBetalingEDI.Fields.RefID))
                DM.CreateIndex(lnkBetalingEDI.Name, "IX_" + lnkBetalingEDI.Name + "_" + lnkBetalingEDI.Fields.RefID);

            if (!DM.ObjectExist(ObjectType.Index, lnkBetalingEDI.Name, "IX_" + lnkBetalingEDI.Name + "_" + lnkBetalingEDI.Fields.ApprecSource))
                DM.CreateIndex(lnkBetalingEDI.Name, "IX_" + lnkBetalingEDI.Name + "_" + lnkBetalingEDI.Fields.ApprecSource);

            // Sets ApprecSource to the TOM constant on every row with BetalingID > 0, overwriting
            // any earlier value each time the update runs. Rows with BetalingID of 0, a negative
            // value or NULL are left unchanged, since NULL > 0 is not true in SQL.
            MSSQLDM.ExecuteSQL("Update lnkBetalingEDI Set ApprecSource='" + lnkBetalingEDI.ApprecSources.TOM + "' Where BetalingID > 0");
        }


        [OpusDB(2229, OpusAppVer.Opus71, 2229, OPUS.Main.OpusBuild.General)]
        public void Update2229()
        {
            // Same sequence as 2186 and 2279: a new CountyActor column, then the three customer
            // procedures rebuilt after it.
            if (!DM.ObjectExist(ObjectType.Column, CountyActor.Name, CountyActor.Fields.DemandSpecialCondition))
                DM.CreateField(CountyActor.Name, CountyActor.Fields.DemandSpecialCondition);

            DM.CreateSP(Procedures.SP_SelectCustomer);
            DM.CreateSP(Procedures.SP_InsertCustomer);
            DM.CreateSP(Procedures.SP_UpdateCustomer);
        }

        [OpusDB(2230, OpusAppVer.Opus71, 2230, OPUS.Main.OpusBuild.General)]
        public void Update2230()
        {
        }

        [OpusDB(2231, OpusAppVer.Opus71, 2231, OPUS.Main.OpusBuild.General)]
        public void Update2231()
        {
        }

        [OpusDB(2232, OpusAppVer.Opus71, 2232, OPUS.Main.OpusBuild.General)]
        public void Update2232()
        {
            // A single predefined Setting value update for SettingCodes.OPUSIntegration.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Setting.Name], (int)SettingCodes.OPUSIntegration, true);
        }


        [OpusDB(2233, OpusAppVer.Opus71, 2233, OPUS.Main.OpusBuild.General)]
        public void Update2233()
        {
            // The check is by index name only. The long composite names must match exactly between
            // ObjectExist and CreateIndex.
            if (!DM.ObjectExist(ObjectType.Index, "MainActor", "IX_MainActor_BirthDate_ActorID_FirstName_LastName_PersonalNo"))
                DM.CreateIndex("MainActor", "IX_MainActor_BirthDate_ActorID_FirstName_LastName_PersonalNo");

            if (!DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_RegDate_CustomerHistoryID_CustomerID"))
                DM.CreateIndex("CustomerHistory", "IX_CustomerHistory_RegDate_CustomerHistoryID_CustomerID");

        }


        [OpusDB(2234, OpusAppVer.Opus71, 2234, OPUS.Main.OpusBuild.General)]
        public void Update2234()
        {
        }

        [OpusDB(2235, OpusAppVer.Opus71, 2235, OPUS.Main.OpusBuild.General)]
        public void Update2235()
        {
        }


        [OpusDB(2240, OpusAppVer.Opus71, 2240, OPUS.Main.OpusBuild.General)]
        public void Update2240()
        {
        }

        [OpusDB(2241, OpusAppVer.Opus71, 2241, OPUS.Main.OpusBuild.General)]
        public void Update2241()
        {
            // The procedure is rebuilt first. The two timestamp-column indexes on
            // BaseBookingObject and Preblock are then added only if their computed names are
            // absent.
            DM.CreateSP(Procedures.SP_SearchFreeWorkPeriodsBELSAVEL);
            
            if (!DM.ObjectExist(ObjectType.Index, BaseBookingObject.Name, "IX_" + BaseBookingObject.Name + "_" + BaseBookingObject.Fields.TSBooking))
                DM.CreateIndex(BaseBookingObject.Name, "IX_" + BaseBookingObject.Name + "_" + BaseBookingObject.Fields.TSBooking);

            if (!DM.ObjectExist(ObjectType.Index, Preblock.Name, "IX_" + Preblock.Name + "_" + Preblock.Fields.TSPreblock))
                DM.CreateIndex(Preblock.Name, "IX_" + Preblock.Name + "_" + Preblock.Fields.TSPreblock);

        }

        [OpusDB(2242, OpusAppVer.Opus71, 2242, OPUS.Main.OpusBuild.General)]
        public void Update2242()
        {
        }

        [OpusDB(2243, OpusAppVer.Opus71, 2243, OPUS.Main.OpusBuild.General)]
        public void Update2243()
        {
            var strSql = new StringBuilder();
            // Two INSERT statements go in one batch. The first adds the ExternalService row with a
            // fixed GUID, ServiceID 11, ValidFor 0, DisplayFields 1 and an empty DefaultURL.
            // Neither INSERT is preceded by an existence check.
            strSql.Append("INSERT INTO ExternalService \n");
            strSql.Append("            (ExternalServiceGUID, \n");
            strSql.Append("             ServiceName, \n");
            strSql.Append("             ServiceID, \n");
            strSql.Append("             ValidFor, \n");
            strSql.Append("             DisplayFields, \n");
            strSql.Append("             DefaultURL, \n");
            strSql.Append("             Description) \n");
            strSql.Append("VALUES      ('90443717-D781-4E47-BE0C-BA77F8E0A547', \n");
            strSql.Append("             'Nordkyst avvikelserapportering', \n");
            strSql.Append("             11, \n");
            strSql.Append("             0, \n");
            strSql.Append("             1, \n");
            strSql.Append("             '', \n");
            strSql.Append("             'Webtjänst för inrapportering av avvikelser för Nordkyst')");
            strSql.Append(" \n");
            strSql.Append("INSERT INTO RegExternalService \n");
            strSql.Append("            (RegExternalServiceGUID, \n");
            strSql.Append("             ExternalService_GUID, \n");
            strSql.Append("             Business_ID, \n");
            strSql.Append("             Employee_ID, \n");
            strSql.Append("             User_ID, \n");
            strSql.Append("             URL, \n");
            strSql.Append("             UserName, \n");
            strSql.Append("             Password, \n");
            strSql.Append("             Active, \n");
            strSql.Append("             ButtonCaptions) \n");
            // The registration row gets a fresh NEWID() and refers to the service through the same
            // fixed GUID as the first INSERT. URL, UserName, Password and ButtonCaptions are empty
            // strings, the ID columns are NULL, and Active is 1.
            strSql.Append("VALUES (NEWID(), \n");
            strSql.Append("       '90443717-D781-4E47-BE0C-BA77F8E0A547', \n");
            strSql.Append("       NULL, \n");
            strSql.Append("       NULL, \n");
            strSql.Append("       NULL, \n");
            strSql.Append("       '', \n");
            strSql.Append("       '', \n");
            strSql.Append("       '', \n");
            strSql.Append("       1, \n");
            strSql.Append("       '' )\n");


            // The whole two-statement batch is sent in one ExecuteSQL call.
            MSSQLDM.ExecuteSQL(strSql.ToString());
        }

        [OpusDB(2244, OpusAppVer.Opus71, 2244, OPUS.Main.OpusBuild.General)]
        public void Update2244()
        {
        }

        [OpusDB(2245, OpusAppVer.Opus71, 2245, OPUS.Main.OpusBuild.General)]
        public void Update2245()
        {
            // Renames the ExternalService row inserted by update 2243, matched by the same GUID.
            // If no row has that GUID, zero rows change.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET ServiceName = 'Avvikelser', Description = 'Avvikelser Webservice' WHERE  ExternalServiceGUID = '90443717-D781-4E47-BE0C-BA77F8E0A547'".ToString());
        }

        [OpusDB(2246, OpusAppVer.Opus71, 2246, OPUS.Main.OpusBuild.General)]
        public void Update2246()
        {
        }


        [OpusDB(2247, OpusAppVer.Opus71, 2247, OPUS.Main.OpusBuild.General)]
        public void Update2247()
        {
        }


        [OpusDB(2248, OpusAppVer.Opus71, 2248, OPUS.Main.OpusBuild.General)]
        public void Update2248()
        {
            // A single predefined PermissionEntity update for Entity.CalendarAdvancedRights.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PermissionEntity.Name], (int)Entity.CalendarAdvancedRights, true);
        }


        [OpusDB(2253, OpusAppVer.Opus71, 2253, OPUS.Main.OpusBuild.General)]
        public void Update2253()
        {
        }


        [OpusDB(2254, OpusAppVer.Opus71, 2254, OPUS.Main.OpusBuild.General)]
        public void Update2254()
        {
            // Both fee columns are added before the Enterprise and Business views and their
            // procedures are rebuilt. Those rebuilds therefore run against the widened
            // EconomySettingActor table.
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "UseAdminFee"))
                DM.CreateField("EconomySettingActor", "UseAdminFee");

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "StandardAdminFee"))
                DM.CreateField("EconomySettingActor", "StandardAdminFee");

            // The views are rebuilt before the procedures. Enterprise's view is created before
            // Business's.
            DM.CreateView(Enterprise.Name);
            DM.CreateView(Business.Name);
            DM.CreateSP(Procedures.SP_GetBusinessWithEcoSettings);
            DM.CreateSP(Procedures.SP_InsertBusiness);
            DM.CreateSP(Procedures.SP_UpdateBusiness);
            DM.CreateSP(Procedures.SP_InsertEnterprise);
            DM.CreateSP(Procedures.SP_UpdateEnterprise);
        }

        [OpusDB(2255, OpusAppVer.Opus71, 2255, OPUS.Main.OpusBuild.General)]
        public void Update2255()
        {
        }

        [OpusDB(2256, OpusAppVer.Opus71, 2256, OPUS.Main.OpusBuild.General)]
        public void Update2256()
        {
        }

        [OpusDB(2257, OpusAppVer.Opus71, 2257, OPUS.Main.OpusBuild.General)]
        public void Update2257()
        {
        }

        [OpusDB(2258, OpusAppVer.Opus71, 2258, OPUS.Main.OpusBuild.General)]
        public void Update2258()
        {
        }

        [OpusDB(2259, OpusAppVer.Opus71, 2259, OPUS.Main.OpusBuild.General)]
        public void Update2259()
        {
            // Adds the named Journal index only if no index with exactly that name exists.
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7"))
                DM.CreateIndex("Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7");
        }

        [OpusDB(2269, OpusAppVer.Opus71, 2269, OPUS.Main.OpusBuild.General)]
        public void Update2269()
        {
            // A single predefined PermissionEntity update for Entity.HjemmesykepleienSut.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PermissionEntity.Name], (int)Entity.HjemmesykepleienSut, true);
        }

        [OpusDB(2270, OpusAppVer.Opus71, 2270, OPUS.Main.OpusBuild.General)]
        public void Update2270()
        {
            // Adds PropText to the DeviationProp table if the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, DeviationProp.Name, DeviationProp.Fields.PropText))
                DM.CreateField(DeviationProp.Name, DeviationProp.Fields.PropText);
        }

        [OpusDB(2271, OpusAppVer.Opus71, 2271, OPUS.Main.OpusBuild.General)]
        public void Update2271()
        {
        }

        [OpusDB(2272, OpusAppVer.Opus71, 2272, OPUS.Main.OpusBuild.General)]
        public void Update2272()
        {
            // Adds AlternativeId to Journal if the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, Journal.Name, Journal.Fields.AlternativeId))
                DM.CreateField(Journal.Name, Journal.Fields.AlternativeId);
        }

        [OpusDB(2273, OpusAppVer.Opus71, 2273, OPUS.Main.OpusBuild.General)]
        public void Update2273()
        {
        }

        [OpusDB(2279, OpusAppVer.Opus71, 2279, OPUS.Main.OpusBuild.General)]
        public void Update2279()
        {
            // Third use of the CountyActor pattern: add CareModel, then rebuild the select, insert
            // and update customer procedures.
            if (!DM.ObjectExist(ObjectType.Column, CountyActor.Name, CountyActor.Fields.CareModel))
                DM.CreateField(CountyActor.Name, CountyActor.Fields.CareModel);

            DM.CreateSP(Procedures.SP_SelectCustomer);
            DM.CreateSP(Procedures.SP_InsertCustomer);
            DM.CreateSP(Procedures.SP_UpdateCustomer);
        }


        [OpusDB(2280, OpusAppVer.Opus71, 2280, OPUS.Main.OpusBuild.General)]
        public void Update2280()
        {
            // A single predefined Setting value update for SettingCodes.ResponsibleNurse_DSTol.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Setting.Name], (int)SettingCodes.ResponsibleNurse_DSTol, true);
        }
        

        [OpusDB(2281, OpusAppVer.Opus71, 2281, OPUS.Main.OpusBuild.General)]
        public void Update2281()
        {
            // Changes the type of the StatusFreeText column added in 2200 to nvarchar(4000) NULL,
            // and only when that column exists. The statement is built by joining the table and
            // field constants into the ALTER text.
            if (DM.ObjectExist(ObjectType.Column, lnkKlinikPasient.Name, lnkKlinikPasient.Fields.StatusFreeText))
                MSSQLDM.ExecuteSQL("Alter Table " + lnkKlinikPasient.Name + " Alter Column " + lnkKlinikPasient.Fields.StatusFreeText + " nvarchar(4000) NULL");
        }

        [OpusDB(2282, OpusAppVer.Opus71, 2282, OPUS.Main.OpusBuild.General)]
        public void Update2282()
        {
            // Another unguarded rebuild of the BELSAVEL search procedure, as in 2187 and 2241.
            DM.CreateSP(Procedures.SP_SearchFreeWorkPeriodsBELSAVEL);
        }


        [OpusDB(2283, OpusAppVer.Opus71, 2283, OPUS.Main.OpusBuild.General)]
        public void Update2283()
        {
           // Updates the Description of PermissionEntity row 74, with no existence check.
           MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Egne - skapa sin egen reseptliste, og sende egne resepter. Alle - skapa nye resepter og reseptlister til alle, og sende alle resepter.' WHERE PermissionEntityID=74");

            // PrescriptionList is created before lnkPrescriptionList, and each table is guarded
            // separately by its own name.
            if (!DM.ObjectExist(ObjectType.Table, PrescriptionList.Name, PrescriptionList.Name))
                DM.CreateTable(PrescriptionList.Name);
                        
            if (!DM.ObjectExist(ObjectType.Table, lnkPrescriptionList.Name, lnkPrescriptionList.Name))
                DM.CreateTable(lnkPrescriptionList.Name);
        }

    }
}
