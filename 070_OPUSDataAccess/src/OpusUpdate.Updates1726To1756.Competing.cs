/*
 * Schema and reference-data update steps, one public method per step, each tagged with an OpusDB
 * attribute whose first and third arguments repeat the number in the method name and whose second
 * is either OpusAppVer.Opus70 or OpusAppVer.Opus62. Most steps call ObjectExist first and reach
 * CreateTable, CreateFunction, CreateField or CreateSP only when it returns false, so a repeated
 * run skips those calls. Raw T-SQL sent through MSSQLDM.ExecuteSQL guards itself with IF ... IS
 * NULL tests or COALESCE, so running it twice adds no duplicate rows and overwrites no value
 * already set. Later steps build on earlier ones: 1740 rebuilds a table first checked in 1729,
 * 1731 links the same twelve treatments that 1730 updates, and 1742, 1744, 1747, 1748 and 1750 all
 * reshape the ExportedInvoices and ExportedInvoiceBatch tables.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        #region Update to 70


        /// <summary>
        /// Passes true for three entries of the predefined Setting table, each picked by casting a
        /// Setting member to int. RefreshViews is called last, after all three values have been
        /// passed.
        /// </summary>
        [OpusDB(1726, OpusAppVer.Opus70, 1726)]
        public void Update1726()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int) Setting.setHurMkaDagarISkiftOlika65, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int) Setting.setHurMkaTjJobbaUtanForavtal, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int) Setting.setHurMkaFtBetalaMedlemsavgifter, true);
            DM.RefreshViews();
        }

        /// <summary>
        /// Ensures two pivot report tables and three functions, passes two view names to
        /// CreateView, and seeds two report source rows. The seeding depends on whether
        /// PivotGridReportSource was missing when this step started.
        /// </summary>
        [OpusDB(1727, OpusAppVer.Opus70, 1727)]
        public void Update1727()
        {
            // Create is set only when PivotGridReportSource was missing on entry. The two seed
            // INSERTs at the end run only in that case, so a database that already had the table
            // gets no second copy of them. This holds even if that existing table was empty.
            bool Create = false;
            if (!DM.ObjectExist(ObjectType.Table, "PivotGridReportSource", "PivotGridReportSource"))
            {
                DM.CreateTable("PivotGridReportSource");
                Create = true;
            }

            // PivotGridReport is checked and created on its own and never sets Create, so its
            // state has no effect on the seed rows below.
            if (!DM.ObjectExist(ObjectType.Table, "PivotGridReport", "PivotGridReport"))
            {
                DM.CreateTable("PivotGridReport");
            }

            // The three functions are checked before the two CreateView calls. Each one is created
            // only when ObjectExist reports it missing.
            if (!DM.ObjectExist(ObjectType.Function, "GetNameFromKode", "GetNameFromKode"))
            {
                DM.CreateFunction("GetNameFromKode");
            }

            if (!DM.ObjectExist(ObjectType.Function, "GetTypeOfPayment", "GetTypeOfPayment"))
            {
                DM.CreateFunction("GetTypeOfPayment");
            }

            if (!DM.ObjectExist(ObjectType.Function, "GetSurfaceString", "GetSurfaceString"))
            {
                DM.CreateFunction("GetSurfaceString");
            }

            //Create the views
            DM.CreateView("PivotDental");
            // Neither CreateView call is guarded by ObjectExist. Both run on every pass of this
            // step, whatever already exists.
            DM.CreateView("PivotEconomy");

            // Each seed row stores a fixed GUID, a DataSourceName matching one of the two views
            // above, DataSourcetype 1, a null ColumnMappingXML, ParameterType 1, and a CommandTSQL
            // text. Within that text, BETWEEN takes its own AND, so the filter reads as (Date
            // between the two dates) OR @StartDate is null. For example, with @StartDate null the
            // BETWEEN test is unknown but the OR term is true, so every row of the view is
            // returned.
            if (Create)
            {
                // for Dentalgrid
                MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('01DDF3E0-D855-4243-8947-294C65349961','PivotDental',1,null, 1, " + "'SELECT * FROM PivotDental WHERE Date Between @StartDate AND @Enddate or @StartDate is null ') ");
                // for EkonomiGrid
                MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('34EF725B-D4F9-4B4F-96D7-EB891A88F4AA',  'PivotEconomy', 1, null, 1, " + "'SELECT * FROM PivotEconomy WHERE Date Between @StartDate AND @Enddate or @StartDate is null ') ");
            }
        }

        /// <summary>
        /// Drops DentalRecordFileItem with raw DROP TABLE when it exists, then ensures FileItem and
        /// lnkDentalRecordFileItem. The drop comes first, and nothing in this step copies its rows
        /// into the new tables.
        /// </summary>
        [OpusDB(1728, OpusAppVer.Opus70, 1728)]
        public void Update1728()
        {
            if (DM.ObjectExist(ObjectType.Table, "DentalRecordFileItem", "DentalRecordFileItem"))
            {
                MSSQLDM.ExecuteSQL("DROP TABLE DentalRecordFileItem");
            }

            if (!DM.ObjectExist(ObjectType.Table, "FileItem", "FileItem"))
            {
                DM.CreateTable("FileItem");
            }

            if (!DM.ObjectExist(ObjectType.Table, "lnkDentalRecordFileItem", "lnkDentalRecordFileItem"))
            {
                DM.CreateTable("lnkDentalRecordFileItem");
            }
        }

        /// <summary>
        /// Ensures the three TreatmentMakro tables, each only when missing. Update1740 later
        /// deletes and recreates lnkTreatmentMakroTreatment regardless of what this step left.
        /// </summary>
        [OpusDB(1729, OpusAppVer.Opus70, 1729)]
        public void Update1729()
        {
            if (!DM.ObjectExist(ObjectType.Table, "TreatmentMakro", "TreatmentMakro"))
            {
                DM.CreateTable("TreatmentMakro");
            }

            if (!DM.ObjectExist(ObjectType.Table, "lnkTreatmentMakroTreatment", "lnkTreatmentMakroTreatment"))
            {
                DM.CreateTable("lnkTreatmentMakroTreatment");
            }
            if (!DM.ObjectExist(ObjectType.Table, "lnkTreatmentMakroTreatmentList", "lnkTreatmentMakroTreatmentList"))
            {
                DM.CreateTable("lnkTreatmentMakroTreatmentList");
            }
        }

        /// <summary>
        /// Tagged Opus62. Adds four SeReferencePriceList rows under the same PriceList_GUID, then
        /// fills missing diagnosis and insurance values on twelve Treatment rows.
        /// </summary>
        [OpusDB(1730, OpusAppVer.Opus62, 1730)]
        public void Update1730()
        {
            // The scalar subquery yields NULL when no row carries this SeReferencePriceListGUID,
            // so the INSERT runs only on the first pass. A row already present is left untouched,
            // even if its other columns differ from the values here. The same guard pattern is
            // used for each of the four rows.
            MSSQLDM.ExecuteSQL("IF (SELECT SeReferencePriceListGUID FROM SeReferencePriceList WHERE SeReferencePriceListGUID = '4AA69020-3B7C-4472-9121-54CED49AA920') IS NULL " +
                               "INSERT INTO SeReferencePriceList " +
                               "(SeReferencePriceListGUID, PriceList_GUID,DiagnosisCode,DiagnosisName,TreatmentCode,TreatmentName,ReferencePrice,Conditions) " +
                               "VALUES ('{4AA69020-3B7C-4472-9121-54CED49AA920}', '{0E83BA52-30FB-4366-8033-385B92894A29}', '5061', 'Parodontalt skadat bett med behov av protetisk stabilisering och som inte är parodontalt sanerat','809', 'Långtidstemporär laboratorieframställd krona eller hängande led, per led', 1035, '')");

            MSSQLDM.ExecuteSQL("IF (SELECT SeReferencePriceListGUID FROM SeReferencePriceList WHERE SeReferencePriceListGUID = '59338F9C-0812-428A-8528-45EA383BB700') IS NULL " +
                               "INSERT INTO SeReferencePriceList " +
                               "(SeReferencePriceListGUID, PriceList_GUID,DiagnosisCode,DiagnosisName,TreatmentCode,TreatmentName,ReferencePrice,Conditions) " +
                               "VALUES ('{59338F9C-0812-428A-8528-45EA383BB700}', '{0E83BA52-30FB-4366-8033-385B92894A29}', '5448', 'Implantatkonstruktion i friändstandlöshet vid diagnos/tillstånd 5012, 5013, 5014, 5015, 5016 eller i tre- eller fyratandslucka med - fraktur, annan skada eller slitage,  - skadade komponenter,   - ny implantat- eller tandförlust när befintlig implantatkon','811', 'Cementering av lossad protetisk konstruktion, per stöd', 335, 'Åtgärden är ersättningsberättigande en gång per patient, tandposition, dag och behandlare')");

            MSSQLDM.ExecuteSQL("IF (SELECT SeReferencePriceListGUID FROM SeReferencePriceList WHERE SeReferencePriceListGUID = '0F1DB58F-08C9-4309-A973-333F76169B71') IS NULL " +
                               "INSERT INTO SeReferencePriceList " +
                               "(SeReferencePriceListGUID, PriceList_GUID,DiagnosisCode,DiagnosisName,TreatmentCode,TreatmentName,ReferencePrice,Conditions) " +
                               "VALUES ('{0F1DB58F-08C9-4309-A973-333F76169B71}', '{0E83BA52-30FB-4366-8033-385B92894A29}', '5907', 'Funktionell och transversell bettavvikelse','845', 'Ocklusionskorrigerande bettslipning', 1730, 'Åtgärden kan inte debiteras mer än en gång per patient, ersättningsperiod och behandlare')");

            // This row and the one before it share treatment code 845, the same treatment name,
            // the same price 1730 and the same Conditions text. Only the GUID, diagnosis code and
            // diagnosis name differ.
            MSSQLDM.ExecuteSQL("IF (SELECT SeReferencePriceListGUID FROM SeReferencePriceList WHERE SeReferencePriceListGUID = '24F59F89-227B-4328-A3DF-0E29BED46445') IS NULL " +
                               "INSERT INTO SeReferencePriceList " +
                               "(SeReferencePriceListGUID, PriceList_GUID,DiagnosisCode,DiagnosisName,TreatmentCode,TreatmentName,ReferencePrice,Conditions) " +
                               "VALUES ('{24F59F89-227B-4328-A3DF-0E29BED46445}', '{0E83BA52-30FB-4366-8033-385B92894A29}', '5908', 'Vävnadsskadande bettavvikelse','845', 'Ocklusionskorrigerande bettslipning', 1730, 'Åtgärden kan inte debiteras mer än en gång per patient, ersättningsperiod och behandlare')");

            #region Update diagnosis and insurance in treatments

            // COALESCE keeps any value already stored and fills only NULLs. For example, a
            // treatment that already has DiagnosisCode '5001' but a NULL Insurance2_GUID keeps
            // '5001' and gets only the insurance GUID. A TreatmentGUID with no matching row
            // updates nothing and raises no error.
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '3043'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{B175B9DB-DA86-48AE-B18F-41109515E911}')  " +
                               "WHERE TreatmentGUID = '{B2FA32A2-3B54-451A-BE2E-C79C690CC0B1}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '5001'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{34F5E632-3FF4-4412-AF6C-75E733016535}')  " +
                               "WHERE TreatmentGUID = '{94417D0F-9A91-4DB6-B2CB-159D1809AF33}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '3044'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{A4A2C60B-61FE-44E6-9DAC-CA9CF68A6C9E}')  " +
                               "WHERE TreatmentGUID = '{03E88E4B-647F-4982-AC70-AB0318153577}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '3044'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{62054501-2EE1-49A7-AA30-6209D644AC73}')  " +
                               "WHERE TreatmentGUID = '{A0962EAF-A57B-429F-BBC2-E6E85D7BEF2E}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '3043'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{D398C004-C30E-470F-8C8E-74E40A732A47}')  " +
                               "WHERE TreatmentGUID = '{5C9FE9D3-710D-4126-801B-4763500D63E8}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '3044'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{305C0CC1-6D5F-47DA-91AF-7F27BFA440CB}')  " +
                               "WHERE TreatmentGUID = '{EE6502BC-7F78-474B-BF4F-58D4C70E7B22}'");
            // This statement and the next give two different treatments the same diagnosis code
            // 4883 and the same insurance GUID.
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '4883'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{65A3E371-5DFD-497D-8C02-158DFCB8536F}')  " +
                               "WHERE TreatmentGUID = '{A70AACEB-1DD2-4338-BC74-622BAFE4D50B}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '4883'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{65A3E371-5DFD-497D-8C02-158DFCB8536F}')  " +
                               "WHERE TreatmentGUID = '{003F1C94-44B9-4160-BBDF-40ADA8FCB9E7}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '5443'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{E9E26867-BEFF-4A49-879E-BD6BD4C479B8}')  " +
                               "WHERE TreatmentGUID = '{AA62D84B-E81A-4E95-802F-5B52AB3AC617}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '5071'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{76EA52AF-22E8-408D-B23D-C871FE09F52D}')  " +
                               "WHERE TreatmentGUID = '{90BDAFED-8E07-4170-97F5-4A79CE521832}'");
            // This statement and the next share diagnosis code 5042 but set different insurance
            // GUIDs.
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '5042'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{BEC95E10-0A5D-434E-B052-A6A3DCEB0620}')  " +
                               "WHERE TreatmentGUID = '{0B94449F-7F6C-4FB9-A6DA-D32021F1F823}'");
            MSSQLDM.ExecuteSQL("UPDATE Treatment SET DiagnosisCode = COALESCE(DiagnosisCode, '5042'), Insurance2_GUID = COALESCE(Insurance2_GUID, '{BBE4D1BA-08D8-4B9E-8EFA-322407B4F52A}')  " +
                               "WHERE TreatmentGUID = '{BE6E52B0-D8EB-4C9F-8094-C219359F68A7}'");
            #endregion
        }

        /// <summary>
        /// Tagged Opus62. Links the twelve treatments updated in Update1730 to one TreatmentList,
        /// each with Priority 90.
        /// </summary>
        [OpusDB(1731, OpusAppVer.Opus62, 1731)]
        public void Update1731()
        {
            // Two nested IF tests guard each INSERT. The first passes only when no
            // lnkTreatmentList row already pairs this list with this treatment. The second, NOT
            // (subquery) IS NULL, passes only when the treatment itself exists in Treatment,
            // because IS NULL binds tighter than NOT. So a repeat run adds nothing, and a database
            // without the treatment gets no link row. All eleven statements that follow repeat
            // this pattern with a different Treatment_GUID.
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{B2FA32A2-3B54-451A-BE2E-C79C690CC0B1}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = 'B2FA32A2-3B54-451A-BE2E-C79C690CC0B1') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{B2FA32A2-3B54-451A-BE2E-C79C690CC0B1}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{94417D0F-9A91-4DB6-B2CB-159D1809AF33}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = '94417D0F-9A91-4DB6-B2CB-159D1809AF33') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{94417D0F-9A91-4DB6-B2CB-159D1809AF33}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{03E88E4B-647F-4982-AC70-AB0318153577}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = '03E88E4B-647F-4982-AC70-AB0318153577') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{03E88E4B-647F-4982-AC70-AB0318153577}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{A0962EAF-A57B-429F-BBC2-E6E85D7BEF2E}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = 'A0962EAF-A57B-429F-BBC2-E6E85D7BEF2E') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{A0962EAF-A57B-429F-BBC2-E6E85D7BEF2E}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{5C9FE9D3-710D-4126-801B-4763500D63E8}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = '5C9FE9D3-710D-4126-801B-4763500D63E8') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{5C9FE9D3-710D-4126-801B-4763500D63E8}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{EE6502BC-7F78-474B-BF4F-58D4C70E7B22}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = 'EE6502BC-7F78-474B-BF4F-58D4C70E7B22') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{EE6502BC-7F78-474B-BF4F-58D4C70E7B22}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{A70AACEB-1DD2-4338-BC74-622BAFE4D50B}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = 'A70AACEB-1DD2-4338-BC74-622BAFE4D50B') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{A70AACEB-1DD2-4338-BC74-622BAFE4D50B}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{003F1C94-44B9-4160-BBDF-40ADA8FCB9E7}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = '003F1C94-44B9-4160-BBDF-40ADA8FCB9E7') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{003F1C94-44B9-4160-BBDF-40ADA8FCB9E7}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{AA62D84B-E81A-4E95-802F-5B52AB3AC617}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = 'AA62D84B-E81A-4E95-802F-5B52AB3AC617') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{AA62D84B-E81A-4E95-802F-5B52AB3AC617}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{90BDAFED-8E07-4170-97F5-4A79CE521832}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = '90BDAFED-8E07-4170-97F5-4A79CE521832') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{90BDAFED-8E07-4170-97F5-4A79CE521832}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{0B94449F-7F6C-4FB9-A6DA-D32021F1F823}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = '0B94449F-7F6C-4FB9-A6DA-D32021F1F823') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{0B94449F-7F6C-4FB9-A6DA-D32021F1F823}', 90)");
            MSSQLDM.ExecuteSQL("IF (SELECT TreatmentList_GUID FROM lnkTreatmentList WHERE TreatmentList_GUID ='34BB902A-2A76-4392-BDDF-617B30A0EC4B' AND Treatment_GUID = '{BE6E52B0-D8EB-4C9F-8094-C219359F68A7}') IS NULL IF NOT (SELECT TreatmentGUID FROM Treatment WHERE TreatmentGUID = 'BE6E52B0-D8EB-4C9F-8094-C219359F68A7') IS NULL INSERT INTO lnkTreatmentList (TreatmentList_GUID, Treatment_GUID, Priority) VALUES ('34BB902A-2A76-4392-BDDF-617B30A0EC4B', '{BE6E52B0-D8EB-4C9F-8094-C219359F68A7}', 90)");
        }

        /// <summary>
        /// Ensures the CheckSwedishSSN function, calling CreateFunction only when ObjectExist
        /// reports it missing.
        /// </summary>
        [OpusDB(1732, OpusAppVer.Opus62, 1732)]
        public void Update1732()
        {
            if (!DM.ObjectExist(ObjectType.Function, "CheckSwedishSSN", "CheckSwedishSSN"))
            {
                DM.CreateFunction("CheckSwedishSSN");
            }
        }

        [OpusDB(1733, OpusAppVer.Opus62, 1733)]
        public void Update1733()
        { 
        }

        [OpusDB(1734, OpusAppVer.Opus62, 1734)]
        public void Update1734()
        {
        }

        [OpusDB(1735, OpusAppVer.Opus62, 1735)]
        public void Update1735()
        {
        }

        [OpusDB(1736, OpusAppVer.Opus62, 1736)]
        public void Update1736()
        {
        }

        [OpusDB(1737, OpusAppVer.Opus62, 1737)]
        public void Update1737()
        {
        }

        [OpusDB(1738, OpusAppVer.Opus62, 1738)]
        public void Update1738()
        {
        }

        [OpusDB(1739, OpusAppVer.Opus62, 1739)]
        public void Update1739()
        {
           
        }

        /// <summary>
        /// Unlike Update1729, this step deletes lnkTreatmentMakroTreatment whenever it exists and
        /// then always calls CreateTable. Each run therefore rebuilds it, and rows in it are not
        /// carried over. The step then passes true for six PermissionEntity entries.
        /// </summary>
        [OpusDB(1740, OpusAppVer.Opus70, 1740)]
        public void Update1740()
        {
            if (DM.ObjectExist(ObjectType.Table, "lnkTreatmentMakroTreatment", "lnkTreatmentMakroTreatment"))
            {
                DM.DeleteTable("lnkTreatmentMakroTreatment");
            }

            DM.CreateTable("lnkTreatmentMakroTreatment");

            // Each call takes the predefined PermissionEntity table and an Entity member cast to
            // int. The six members come in pairs: CustomerAddress with CustomerAddressView, and
            // the two TreatmentMakro entities with their View forms.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.CustomerAddress, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.CustomerAddressView, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.TreatmentMakro, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.TreatmentMakroTreatment, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.TreatmentMakroView, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.TreatmentMakroTreatmentView, true);
        }

        /// <summary>
        /// Tagged Opus62. Calls CreateSP for UpdateCustomerNoImport only when ObjectExist reports
        /// that stored procedure missing.
        /// </summary>
        [OpusDB(1741, OpusAppVer.Opus62, 1741)]
        public void Update1741()
        {
            if (!DM.ObjectExist(ObjectType.StoredProcedure, "UpdateCustomerNoImport", "UpdateCustomerNoImport"))
            {
                DM.CreateSP("UpdateCustomerNoImport");
            }
        }

        /// <summary>
        /// Ensures ExportedInvoiceBatch and ExportedInvoices, then checks ExportedInvoices for the
        /// ExportedInvoicesGUID column.
        /// </summary>
        [OpusDB(1742, OpusAppVer.Opus70, 1742)]
        public void Update1742()
        {
            if (!DM.ObjectExist(ObjectType.Table, "ExportedInvoiceBatch", "ExportedInvoiceBatch"))
            {
                DM.CreateTable("ExportedInvoiceBatch");
            }

            if (!DM.ObjectExist(ObjectType.Table, "ExportedInvoices", "ExportedInvoices"))
            {
                DM.CreateTable("ExportedInvoices");
            }

            // When ExportedInvoices exists without the ExportedInvoicesGUID column, the table is
            // deleted and created again. Any rows it held are lost, and no step here copies them
            // first.
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "ExportedInvoicesGUID"))
            {
                DM.DeleteTable("ExportedInvoices");
                DM.CreateTable("ExportedInvoices");
            }
        }

        /// <summary>
        /// Adds four EconomySettingActor columns one by one, each only when missing. It then calls
        /// CreateSP for four stored procedures and CreateView for two views, none of them guarded.
        /// </summary>
        [OpusDB(1743, OpusAppVer.Opus62, 1743)]
        public void Update1743()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportInvoicesForAllBussines"))
            {
                DM.CreateField("EconomySettingActor", "ExportInvoicesForAllBussines");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportFileType"))
            {
                DM.CreateField("EconomySettingActor", "ExportFileType");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportFilePath"))
            {
                DM.CreateField("EconomySettingActor", "ExportFilePath");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportInvoiceStatus"))
            {
                DM.CreateField("EconomySettingActor", "ExportInvoiceStatus");
            }

            // These CreateSP calls and the two CreateView calls below have no ObjectExist check,
            // so they run on every pass. The stored procedures are passed before the views.
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");

            DM.CreateView("Enterprise");
            DM.CreateView("Business");
        }

        /// <summary>
        /// Rebuilds ExportedInvoices. The first block acts when the ExportedInvoicesGUID column is
        /// missing. The second acts whenever the table exists, which includes right after the first
        /// block has recreated it.
        /// </summary>
        [OpusDB(1744, OpusAppVer.Opus70, 1744)]
        public void Update1744()
        {
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "ExportedInvoicesGUID"))
            {
                DM.DeleteTable("ExportedInvoices");
                DM.CreateTable("ExportedInvoices");
            }

            // Trace: a table lacking the column is rebuilt by the first block, then found to exist
            // and rebuilt again here. A table that has the column is rebuilt only here. Either
            // way, any existing ExportedInvoices ends up recreated, and its rows are not kept.
            if (DM.ObjectExist(ObjectType.Table, "ExportedInvoices", "ExportedInvoices"))
            {
                DM.DeleteTable("ExportedInvoices");
                DM.CreateTable("ExportedInvoices");
            }
        }

        [OpusDB(1745, OpusAppVer.Opus70, 1745)]
        public void Update1745()
        {
            ;
        }

        [OpusDB(1746, OpusAppVer.Opus70, 1746)]
        public void Update1746()
        {
            ;
        }

        /// <summary>
        /// Adds StatusBeforeExport to ExportedInvoices when missing. This runs after Update1744 has
        /// rebuilt that table.
        /// </summary>
        [OpusDB(1747, OpusAppVer.Opus70, 1747)]
        public void Update1747()
        {
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "StatusBeforeExport"))
            {
                DM.CreateField("ExportedInvoices", "StatusBeforeExport");
            }
        }

        [OpusDB(1748, OpusAppVer.Opus70, 1748)]
        public void Update1748()
        {
            // The && short-circuits, so the column lookup is skipped when the table is absent. In
            // that case nothing is created.
            if (DM.ObjectExist(ObjectType.Table, "ExportedInvoices", "ExportedInvoices") && !DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "CostCenter"))
            {
                DM.CreateField("ExportedInvoices", "CostCenter");
            }
        }

        /// <summary>
        /// Passes true for the EmployeeContactPersonView entry of the PermissionEntity predefined
        /// table.
        /// </summary>
        [OpusDB(1749, OpusAppVer.Opus70, 1749)]
        public void Update1749()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.EmployeeContactPersonView, true);
        }

        /// <summary>
        /// The two checks on ExportedInvoiceBatch are independent. For example, a table holding
        /// both User and User_ID loses only User, while a table holding only User loses it and then
        /// gains User_ID. Values in User are not copied into User_ID.
        /// </summary>
        [OpusDB(1750, OpusAppVer.Opus70, 1750)]
        public void Update1750()
        {
            if (DM.ObjectExist(ObjectType.Column, "ExportedInvoiceBatch", "User"))
            {
                DM.DeleteField("ExportedInvoiceBatch", "User");
            }

            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoiceBatch", "User_ID"))
            {
                DM.CreateField("ExportedInvoiceBatch", "User_ID");
            }
        }

        /// <summary>
        /// Adds two BusinessActor columns, ExportedInvoiceBatchCount and PreviousBatchExportTime,
        /// each only when ObjectExist reports it missing.
        /// </summary>
        [OpusDB(1751, OpusAppVer.Opus70, 1751)]
        public void Update1751()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "ExportedInvoiceBatchCount"))
            {
                DM.CreateField("BusinessActor", "ExportedInvoiceBatchCount");
            }

            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "PreviousBatchExportTime"))
            {
                DM.CreateField("BusinessActor", "PreviousBatchExportTime");
            }
        }

        #endregion"Update to 70"

        #region

        /// <summary>
        /// Renames the diagnosis for every SeReferencePriceList row with DiagnosisCode 4882 in the
        /// price list that Update1730 also uses. If no row matches, nothing changes, and a second
        /// run writes the same name again.
        /// </summary>
        [OpusDB(1752, OpusAppVer.Opus70, 1752)]
        public void Update1752()
        {
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET DiagnosisName = 'Lossnad krona eller frakturerad tandstödd protetisk konstruktion' WHERE DiagnosisCode = 4882 and PriceList_GUID = '0E83BA52-30FB-4366-8033-385B92894A29'");
        }

        [OpusDB(1753, OpusAppVer.Opus70, 1753)]
        public void Update1753()
        {
            ;
        }

        [OpusDB(1754, OpusAppVer.Opus70, 1754)]
        public void Update1754()
        {
            ;
        }

        /// <summary>
        /// Passes true for one Setting entry and calls CreateSP for two unguarded stored
        /// procedures. It then backfills Business_ID on WorkPeriod rows where it is null or 0.
        /// </summary>
        [OpusDB(1755, OpusAppVer.Opus70, 1755)]
        public void Update1755()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.setPersFradragHanteringAutomatisk, true);
            DM.CreateSP("SelectWorkPeriodListCallcenter");
            DM.CreateSP("SelectWorkPeriodDynamicCallcenter");

            // For each such WorkPeriod, the correlated subquery takes the Business_ID of one
            // lnkEmployeeBusiness row for the same employee. TOP 1 has no ORDER BY, so which link
            // is chosen is not fixed when an employee has several. If the employee has no link,
            // the subquery yields NULL. For example, a row holding Business_ID 0 for an unlinked
            // employee ends up NULL.
            MSSQLDM.ExecuteSQL("update WorkPeriod SET Business_ID = (Select top 1 Business_ID from lnkEmployeeBusiness where lnkEmployeeBusiness.Employee_ID = WorkPeriod.Employee_ID) WHERE Business_ID is null OR Business_ID = 0");
        }
        
        [OpusDB(1756, OpusAppVer.Opus70, 1756)]
        public void Update1756()
        {
            ;
        }
        
        #endregion

    }
}
