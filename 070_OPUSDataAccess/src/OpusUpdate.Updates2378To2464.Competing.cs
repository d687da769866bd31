/*
 * Database upgrade steps for one partial class: each public UpdateNNNN method carries an OpusDB
 * attribute with its number and makes one set of schema or data changes through DM, MSSQLDM or
 * helper objects. Most schema steps first ask DM.ObjectExist and only create a table, column or
 * key when it is absent, so running a step again on a database that already has the object does
 * nothing for that object. Views and stored procedures are then regenerated with DM.CreateView and
 * DM.CreateSP without any check, after the columns they follow. Data steps send SQL straight to
 * MSSQLDM.ExecuteSQL, and the account steps first return early unless the database reports the
 * Swedish economy type.
 */
using System;
using System.Text;

using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// Handles the OPUS database updates.
	/// </summary>
	partial class OpusUpdate
    {
        /// <summary>
        /// Creates the file description table and five new columns on SeClaimMessageFileItems, then
        /// the foreign key between them. The key is created last because it links
        /// SeClaimMessageFileItems to SeFkFileDescription, so both the table and the
        /// FileDescription_Id column are in place before it. Each object has its own existence
        /// check, so if a run stops partway, a later run adds only what is still missing. For
        /// tables and keys, ObjectExist is given the table name as the second argument.
        /// </summary>
        [OpusDB(2378, OpusAppVer.Opus71, 2378, OpusBuild.None)]
        public void Update2378()
        {
            //Opus701 - SE4505668
            if (!DM.ObjectExist(ObjectType.Table, "SeFkFileDescription", "SeFkFileDescription"))
                DM.CreateTable("SeFkFileDescription");

            //Opus701 - SE4505668
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileDescription_Id"))
                DM.CreateField("SeClaimMessageFileItems", "FileDescription_Id");

            //Opus701 - SE4505668
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileDescriptionPeriodStart"))
                DM.CreateField("SeClaimMessageFileItems", "FileDescriptionPeriodStart");

            //Opus701 - SE4505668
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileDescriptionPeriodEnd"))
                DM.CreateField("SeClaimMessageFileItems", "FileDescriptionPeriodEnd");

            //Opus701 - SE4505668
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileDescriptionDate"))
                DM.CreateField("SeClaimMessageFileItems", "FileDescriptionDate");

            //Opus701 - SE4505668
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileName"))
                DM.CreateField("SeClaimMessageFileItems", "FileName");

            //Opus701 - SE4505668
            if (!DM.ObjectExist(ObjectType.ForeignKey, "SeClaimMessageFileItems", "FK_SeClaimMessageFileItems_SeFkFileDescription"))
                DM.CreateForeignKey("SeClaimMessageFileItems", "FK_SeClaimMessageFileItems_SeFkFileDescription");
        }

        /// <summary>
        /// Adds two columns to EmployeeActor, each behind an existence check, then regenerates the
        /// employee views and procedures.
        /// </summary>
        [OpusDB(2379, OpusAppVer.Opus71, 2379, OPUS.Main.OpusBuild.General)]
        public void Update2379()
        {
            //SE4504956 
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "EPrescriptionUsername"))
                DM.CreateField("EmployeeActor", "EPrescriptionUsername");

            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "EPrescriptionPassword"))
                DM.CreateField("EmployeeActor", "EPrescriptionPassword");

            // The views and procedures are rebuilt on every run, with no existence check, after
            // both fields exist, so any definition that names the new columns finds them in place.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");

            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("SelectEmployeeByID");
        }

        /// <summary>
        /// Empty body; running it changes nothing in the database.
        /// </summary>
        [OpusDB(2380, OpusAppVer.Opus71, 2380, OPUS.Main.OpusBuild.General)]
        public void Update2380()
        {
        }

        [OpusDB(2381, OpusAppVer.Opus71, 2381, OPUS.Main.OpusBuild.General)]
        public void Update2381()
        {
        }

        /// <summary>
        /// Adds two columns to the User table, each only when absent, then regenerates the five
        /// user procedures.
        /// </summary>
        [OpusDB(2387, OpusAppVer.Opus71, 2387, OPUS.Main.OpusBuild.General)]
        public void Update2387()
        {
            // SW-35106
            if (!DM.ObjectExist(ObjectType.Column, "User", "EprescriptionAssistant"))
                DM.CreateField("User", "EprescriptionAssistant");
            
            if (!DM.ObjectExist(ObjectType.Column, "User", "EprescriptionPrescriber"))
                DM.CreateField("User", "EprescriptionPrescriber");
            
            // Procedures are regenerated after the fields are created, in the same
            // field-then-procedure order used by the other steps here.
            DM.CreateSP("InsertUser");
            DM.CreateSP("UpdateUser");
            DM.CreateSP("SelectUserList");
            DM.CreateSP("SelectUserByUsername");
            DM.CreateSP("SelectUserByID");
            }

        /// <summary>
        /// Mixes a predefined-data change with a schema change: it updates one entry of the
        /// predefined Setting data, then adds a column to EmployeeActor and rebuilds the employee
        /// views and procedures.
        /// </summary>
        [OpusDB(2388, OpusAppVer.Opus71, 2388, OPUS.Main.OpusBuild.General)]
        public void Update2388()
        {
            //SW-34484
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 389, true);

            //SW-34481
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "BudgetedHourlyRevenue"))
                DM.CreateField("EmployeeActor", "BudgetedHourlyRevenue");

            // Regenerated after BudgetedHourlyRevenue is added; the same four procedures and two
            // views are rebuilt whenever an EmployeeActor column changes.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");

            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("SelectEmployeeByID");
        }

        /// <summary>
        /// Adds a column to BusinessActor, then rebuilds the Business view before its insert and
        /// update procedures, the view-then-procedure order also used by the other business steps
        /// here.
        /// </summary>
        [OpusDB(2389, OpusAppVer.Opus71, 2389, OPUS.Main.OpusBuild.General)]
        public void Update2389()
        {
            // SW-34699 
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "ChildAllowance"))
                DM.CreateField("BusinessActor", "ChildAllowance");

            DM.CreateView("Business");

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        /// <summary>
        /// Runs a data correction through a Supply object instead of SQL text.
        /// </summary>
        [OpusDB(2390, OpusAppVer.Opus71, 2390, OPUS.Main.OpusBuild.General)]
        public void Update2390()
        {
            //SW-35320
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            // Supply is built with the database culture and then given the same LoginInfo as
            // MSSQLDM before its special function is called, so the function runs with this
            // update's login information.
            supply.LoginInfo = this.MSSQLDM.LoginInfo;
            //Update zipcode for Patients/Guarinans/Businesses
            supply.SpecialFunctionUpdateZipcode();
        }

        /// <summary>
        /// Renumbers and renames accounts, and turns three accounts off, only on databases whose
        /// economy type is Swedish.
        /// </summary>
        [OpusDB(2391, OpusAppVer.Opus71, 2391, OPUS.Main.OpusBuild.General)]
        public void Update2391()
        {
            //Check so this is a Swedish licensed DB
            OPUS.DataAccess.Main.MainFetcher mainFetcher = new OPUS.DataAccess.Main.MainFetcher();
            // The fetcher gets its LoginInfo from DBFetcher before GetDBEconomyType is asked. Any
            // other economy type returns here, so none of the statements below run on those
            // databases.
            mainFetcher.LoginInfo = this.DBFetcher.LoginInfo;
            if (mainFetcher.GetDBEconomyType() != EconomyType.Swedish)
                return;

            //SW-34586
            //Change account numbering to match Alpha accounts (SW-32232)
            // Old account numbers => New account numbers
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3000, AccountName = 'Patientarvode' WHERE ExternNo = 3110 AND InternNo = 300"); 							
            // Each statement moves one old ExternNo to a new one and sets a fixed name. None of
            // the new numbers is also an old number matched by another statement, so no row is
            // renamed twice and the order of these statements does not matter. Because each WHERE
            // tests the old number, a second run finds no rows to change.
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1470, AccountName = 'Pågående produktion' WHERE ExternNo = 1380");									
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1520, AccountName = 'Fordran patient journalsystem' WHERE ExternNo = 1214"); 			
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1540, AccountName = 'Fordran FK ersättningsbegäran' WHERE ExternNo = 1212");			
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1541, AccountName = 'Fordran FK betalfil' WHERE ExternNo = 1213");						
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1911, AccountName = 'Växelkassa' WHERE ExternNo = 1011"); 							
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1581, AccountName = 'Fordringar för kontokort' WHERE ExternNo = 1481");				
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1585, AccountName = 'Avräkningskonto centralt inbetalt' WHERE ExternNo = 1485");		
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1583, AccountName = 'Avräkningskonto plusgiro' WHERE ExternNo = 1483");				
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1584, AccountName = 'Bankgiro' WHERE ExternNo = 1484"); 							
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 2620, AccountName = 'Utgående moms 12%' WHERE ExternNo = 2420");						
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 2610, AccountName = 'Utgående moms 25%' WHERE ExternNo = 2410");						
            // The InternNo condition limits the rename to the one row with that internal number,
            // so any other row sharing ExternNo 3210 keeps its number.
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3300, AccountName = 'Intäkt Försäkringskassan' WHERE ExternNo = 3210 AND InternNo = 306");
            // Together with the 7352 statement below, two old numbers end up on 6350 with the same
            // name, so afterwards those rows share one ExternNo.
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 6350, AccountName = 'Konstaterade kundförluster' WHERE ExternNo = 7350");			    						
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3540, AccountName = 'Faktureringsavgift momsfri' WHERE ExternNo = 3809");			    						
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1586, AccountName = 'Avräkningskonto inbetalt FK' WHERE ExternNo = 1486"); 			
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3998, AccountName = 'Övriga rörelseintäkter 12% moms' WHERE ExternNo = 3892 AND InternNo = 406");	
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3610, AccountName = 'Försäljning varor 25% moms' WHERE ExternNo = 3071");				
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1582, AccountName = 'Avräkningskonto dagskassainsättning' WHERE ExternNo = 1482");		
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3230, AccountName = 'Barn/ungdomstandvård (TV)' WHERE ExternNo = 3221");				
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3770, AccountName = 'Kassadifferens' WHERE ExternNo = 3898 AND InternNo = 310");		
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 8313, AccountName = 'Ränteintäkt dröjsmålsränta' WHERE ExternNo = 8050");			    						
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 6350, AccountName = 'Konstaterade kundförluster' WHERE ExternNo = 7352");			    						
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3996, AccountName = 'Övriga rörelseintäkter ej moms' WHERE ExternNo = 3899");			
            // This is the second statement that maps ExternNo 3110 to 3000; the first one matched
            // InternNo 300, and this one matches InternNo 405.
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 3000, AccountName = 'Patientarvode' WHERE ExternNo = 3110 AND InternNo = 405");				
            // These three statements only set Active to 0 by InternNo, so running them again
            // leaves the rows as they are.
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET Active = 0 WHERE InternNo = 318"); 																
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET Active = 0 WHERE InternNo = 319");
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET Active = 0 WHERE InternNo = 320");
        }

        /// <summary>
        /// Renames the account with ExternNo 1911, again only on Swedish-type databases.
        /// </summary>
        [OpusDB(2392, OpusAppVer.Opus71, 2392, OPUS.Main.OpusBuild.General)]
        public void Update2392()
        {
            //Check so this is a Swedish licensed DB
            OPUS.DataAccess.Main.MainFetcher mainFetcher = new OPUS.DataAccess.Main.MainFetcher();
            // Uses the same economy-type check as the account renumbering step, and returns early
            // for any other type.
            mainFetcher.LoginInfo = this.DBFetcher.LoginInfo;
            if (mainFetcher.GetDBEconomyType() != EconomyType.Swedish)
                return;

            //SW-35051
            this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountName = 'Kontant/växelkassa' WHERE ExternNo = 1911"); // SW-34586
        }

        /// <summary>
        /// Empty body; no schema or data is touched.
        /// </summary>
        [OpusDB(2396, OpusAppVer.Opus71, 2396, OPUS.Main.OpusBuild.General)]
        public void Update2396()
        {
        }

        /// <summary>
        /// Changes an existing column definition with UpdateField instead of CreateField, so there
        /// is no existence check. The insert and update procedures are then regenerated to follow
        /// the changed column.
        /// </summary>
        [OpusDB(2397, OpusAppVer.Opus71, 2397, OPUS.Main.OpusBuild.General)]
        public void Update2397()
        {
            DM.UpdateField("EmployeeActor", "OptionalEmployeeNo");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }

        /// <summary>
        /// Updates one predefined Setting entry, then adjusts an existing SMSText column through
        /// UpdateExistingColumn, then adds the Url column if it is absent.
        /// </summary>
        [OpusDB(2398, OpusAppVer.Opus71, 2398, OPUS.Main.OpusBuild.General)]
        public void Update2398()
        {
            //SW-34081 
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 390, true);

            // This targets SendHoursBeforeAppmt as a column that already exists, unlike the
            // CreateField call below, which is guarded.
            UpdateExistingColumn("SMSText", "SendHoursBeforeAppmt");

            if (!DM.ObjectExist(ObjectType.Column, "SMSText", "Url"))
                DM.CreateField("SMSText", "Url");
        }

        /// <summary>
        /// Empty body; no changes are made.
        /// </summary>
        [OpusDB(2399, OpusAppVer.Opus71, 2399, OPUS.Main.OpusBuild.General)]
        public void Update2399()
        {
        }

        /// <summary>
        /// Only regenerates two stored procedures, with no schema change.
        /// </summary>
        [OpusDB(2400, OpusAppVer.Opus71, 2400, OPUS.Main.OpusBuild.General)]
        public void Update2400()
        {
            DM.CreateSP("SelectMainDataControlFiller");
            DM.CreateSP("SelectEmployeeToActivate");
        }

        /// <summary>
        /// Adds three columns to ExportedInvoices, each with its own check, so columns already
        /// present are skipped one by one.
        /// </summary>
        [OpusDB(2405, OpusAppVer.Opus71, 2405, OPUS.Main.OpusBuild.General)]
        public void Update2405()
        {
            // SW-34725
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "CustomerPhoneMobile"))
                DM.CreateField("ExportedInvoices", "CustomerPhoneMobile");

            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "GuardianPhoneMobile"))
                DM.CreateField("ExportedInvoices", "GuardianPhoneMobile");

            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "CustomerPersonalNumber"))
                DM.CreateField("ExportedInvoices", "CustomerPersonalNumber");
        }

        /// <summary>
        /// Swaps the values of Insurance2 and PatPayAmount in every row of
        /// lnkCostEstimateDentalRecord.
        /// </summary>
        [OpusDB(2406, OpusAppVer.Opus71, 2406, OPUS.Main.OpusBuild.General)]
        public void Update2406()
        {
            //Most swedish costestimates have been inputted with information set on wrong fields (full/real pat pay moved to insurance and insurance amount to pat pay)
            //SW-34417
            string sql = "UPDATE lnkCostEstimateDentalRecord\n" +
                         "  SET Insurance2 = PatPayAmount, " +
                         "PatPayAmount = Insurance2;";
            // In SQL Server, the right-hand sides of an UPDATE SET read the values from before the
            // update. That lets the two assignments exchange the columns without a temporary
            // column: a row with Insurance2 = 100 and PatPayAmount = 40 ends with Insurance2 = 40
            // and PatPayAmount = 100. The statement has no WHERE and no guard, so every time it is
            // executed, every row is swapped again.
            this.MSSQLDM.ExecuteSQL(sql);
        }

        /// <summary>
        /// Empty body. The existing note explains why no code is here.
        /// </summary>
        [OpusDB(2407, OpusAppVer.Opus71, 2407, OPUS.Main.OpusBuild.General)]
        public void Update2407()
        {
            //Version for Quartz (Version number overlapping by mistake... Thats why there is no code)
        }

        /// <summary>
        /// Empty body; the next step also has none.
        /// </summary>
        [OpusDB(2413, OpusAppVer.Opus71, 2413, OPUS.Main.OpusBuild.General)]
        public void Update2413()
        {
        }

        [OpusDB(2414, OpusAppVer.Opus71, 2414, OPUS.Main.OpusBuild.General)]
        public void Update2414()
        {
        }

        /// <summary>
        /// Only regenerates the SearchFreeWorkPeriodsBELSAVEL procedure, which is regenerated again
        /// in a later step.
        /// </summary>
        [OpusDB(2415, OpusAppVer.Opus71, 2415, OPUS.Main.OpusBuild.General)]
        public void Update2415()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        /// <summary>
        /// Empty body; no changes are made.
        /// </summary>
        [OpusDB(2416, OpusAppVer.Opus71, 2416, OPUS.Main.OpusBuild.General)]
        public void Update2416()
        {
        }

        /// <summary>
        /// The guard here is the opposite of the create steps: the field is updated only when
        /// Health.Employee_ID already exists, and on a database without the column nothing happens.
        /// </summary>
        [OpusDB(2417, OpusAppVer.Opus71, 2417, OPUS.Main.OpusBuild.General)]
        public void Update2417()
        {
            if (DM.ObjectExist(ObjectType.Column, "Health", "Employee_ID"))
                DM.UpdateField("Health", "Employee_ID");
        }

        /// <summary>
        /// Adds KelaId to BusinessActor if it is missing, then rebuilds the Business view and its
        /// two procedures.
        /// </summary>
        [OpusDB(2418, OpusAppVer.Opus71, 2418, OPUS.Main.OpusBuild.General)]
        public void Update2418()
        {
            //SW-35695
            if (!(DM.ObjectExist(ObjectType.Column, "BusinessActor", "KelaId")))
                DM.CreateField("BusinessActor", "KelaId");

            // The view is rebuilt before the procedures, the same order as in the earlier business
            // step.
            DM.CreateView("Business");

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        /// <summary>
        /// Adds two columns to SeDentalCareContractMessage, each one guarded separately.
        /// </summary>
        [OpusDB(2424, OpusAppVer.Opus71, 2424, OPUS.Main.OpusBuild.General)]
        public void Update2424()
        {
            //SE4506618
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "CancelContract"))
                DM.CreateField("SeDentalCareContractMessage", "CancelContract");

            //SE4506618
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "ChangedEndDate"))
                DM.CreateField("SeDentalCareContractMessage", "ChangedEndDate");
        }

        /// <summary>
        /// Adds one column to SeClaimMessage when it is absent; no views or procedures are rebuilt.
        /// </summary>
        [OpusDB(2425, OpusAppVer.Opus71, 2425, OPUS.Main.OpusBuild.General)]
        public void Update2425()
        {
            //SE4506618
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ATBUsageCountVersion"))
                DM.CreateField("SeClaimMessage", "ATBUsageCountVersion");
        }

        /// <summary>
        /// Adds ExternalCaveDate to Health, then regenerates the insert and update procedures for
        /// both Health and HealthProp.
        /// </summary>
        [OpusDB(2426, OpusAppVer.Opus71, 2426, OPUS.Main.OpusBuild.General)]
        public void Update2426()
        {
            //SW-35341
            if (!DM.ObjectExist(ObjectType.Column, "Health", "ExternalCaveDate"))
                DM.CreateField("Health", "ExternalCaveDate");

            DM.CreateSP("InsertHealth");
            DM.CreateSP("UpdateHealth");
            DM.CreateSP("InsertHealthProp");
            DM.CreateSP("UpdateHealthProp");
        }

        /// <summary>
        /// Runs two Supply data corrections and then a guarded SQL insert into a treatment list.
        /// </summary>
        [OpusDB(2427, OpusAppVer.Opus71, 2427, OPUS.Main.OpusBuild.General)]
        public void Update2427()
        {
            //SW-33796 SW-33795			
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            // LoginInfo is set on supply before either special function runs. The two functions
            // are called in sequence with the Single option, social insurance first and
            // planned/completed second.
            supply.LoginInfo = this.MSSQLDM.LoginInfo;
            //Update pat class for all patients which had a credit customer agreement with no social insurance nr
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Single);
            //Update planned/arranged/applied on treatments registered under the same journal entry as a completed treatment
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Single);

           
            // The SQL is assembled piece by piece; the tabs and newlines only format the text and
            // have no effect on what the statement does.
            StringBuilder sqlStr = new StringBuilder();

            // Patient list med Akutbehandling
            sqlStr.Append("IF EXISTS (SELECT \n");
            sqlStr.Append("\tTOP (1) \n");
            sqlStr.Append("\t\t* \n");
            sqlStr.Append("\tFROM TreatmentList \n");
            sqlStr.Append("\tWHERE TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sqlStr.Append("BEGIN \n");
            sqlStr.Append("INSERT INTO lnkTreatmentList (TreatmentList_GUID, \n");
            sqlStr.Append("Treatment_GUID, \n");
            sqlStr.Append("Priority) \n");
            // The values in each inserted row are the fixed list GUID, the treatment's GUID and
            // the fixed priority 2016. Rows come from the treatment table, so a GUID in the IN
            // list that has no treatment row is simply not inserted.
            sqlStr.Append("\t\tSELECT \n");
            sqlStr.Append("\t\t\t'34BB902A-2A76-4392-BDDF-617B30A0EC4B' \n");
            sqlStr.Append("\t\t\t,TreatmentGUID \n");
            sqlStr.Append("\t\t\t,2016 \n");
            sqlStr.Append("\t\tFROM treatment \n");
            sqlStr.Append("\t\tWHERE TreatmentGUID IN ( \n");
            sqlStr.Append("\t\t    'E4FA3F29-7564-40BE-B9E7-19F3E85B7DC5', \n");
            sqlStr.Append("\t\t    '9D97596B-AB87-4841-8294-2E32D3A7E0EA', \n");
            sqlStr.Append("\t\t    '1E49A759-826C-49D1-AB0B-34D0535419C1', \n");
            sqlStr.Append("\t\t    '42929953-5F2E-47FF-90E7-458F57436FF7', \n");
            sqlStr.Append("\t\t    '94536878-5170-4CFE-B482-79BA32615F3E', \n");
            sqlStr.Append("\t\t    'A86140DD-1BE5-4305-9A1B-8092068E892A', \n");
            sqlStr.Append("\t\t    '34D7686A-7A9C-4020-8CEA-99BEE2AB60DB', \n");
            sqlStr.Append("\t\t    '54338B8C-B393-4490-8CAB-B8EC845AD8E6', \n");
            sqlStr.Append("\t\t    '97DD7C11-9901-4C2D-A291-CA5099E50757', \n");
            sqlStr.Append("\t\t    '54E27F98-9600-4B35-9982-DCF3798503E7', \n");
            sqlStr.Append("\t\t    'F0BB8697-EF91-461E-AC7A-E028E7F1EF42', \n");
            sqlStr.Append("\t\t    'F5D5DA8A-4B1A-4BB1-800D-929E05D3F941' \n");
            sqlStr.Append("\t\t) \n");
            // Treatments already linked to this list are excluded. A second run therefore adds
            // nothing for treatments linked the first time, and adds only those that appeared in
            // the treatment table since then.
            sqlStr.Append("\t\tAND TreatmentGUID NOT IN (SELECT \n");
            sqlStr.Append("\t\t\t\tTreatment_GUID \n");
            sqlStr.Append("\t\t\tFROM lnkTreatmentList \n");
            sqlStr.Append("\t\t\tWHERE TreatmentList_GUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sqlStr.Append("END");

            this.MSSQLDM.ExecuteSQL(sqlStr.ToString());
        }

        /// <summary>
        /// Empty body; no changes are made.
        /// </summary>
        [OpusDB(2428, OpusAppVer.Opus71, 2428, OPUS.Main.OpusBuild.General)]
        public void Update2428()
        {
           
        }

        /// <summary>
        /// Adds four columns to Utskrifter. Each has its own check, so if some already exist, only
        /// the missing ones are created.
        /// </summary>
        [OpusDB(2429, OpusAppVer.Opus71, 2429, OPUS.Main.OpusBuild.General)]
        public void Update2429()
        {
            // SW-35243
            if (!(DM.ObjectExist(ObjectType.Column, "Utskrifter", "FiReasonType")))
                DM.CreateField("Utskrifter", "FiReasonType");
            if (!(DM.ObjectExist(ObjectType.Column, "Utskrifter", "FiReasonOtherCause")))
                DM.CreateField("Utskrifter", "FiReasonOtherCause");
            if (!(DM.ObjectExist(ObjectType.Column, "Utskrifter", "FiAboutType")))
                DM.CreateField("Utskrifter", "FiAboutType");
            if (!(DM.ObjectExist(ObjectType.Column, "Utskrifter", "FiAboutProhibitionOfRenewal")))
                DM.CreateField("Utskrifter", "FiAboutProhibitionOfRenewal");
        }

        /// <summary>
        /// Empty body; running it has no effect.
        /// </summary>
        [OpusDB(2430, OpusAppVer.Opus71, 2430, OPUS.Main.OpusBuild.General)]
        public void Update2430()
        {
        }

        /// <summary>
        /// Only a comment line; no statement runs.
        /// </summary>
        [OpusDB(2431, OpusAppVer.Opus71, 2431, OPUS.Main.OpusBuild.General)]
        public void Update2431()
        {
            // SW-37490
        }

        /// <summary>
        /// Sets PatientClass to 4 on SePatientActor for patients picked by a subquery on the
        /// patient table.
        /// </summary>
        [OpusDB(2432, OpusAppVer.Opus71, 2432, OPUS.Main.OpusBuild.General)]
        public void Update2432()
        {
            //SW-37241
            string sql = "UPDATE SePatientActor SET PatientClass = 4 WHERE ActorID IN " + 
                          " ( SELECT actorid " +
                          "  FROM patient " +
                          "  WHERE revdate BETWEEN '2017-01-01' AND '2017-01-25' " +
                          "  AND YEAR(birthdate) >= 1996 ) ";
            // A patient with revdate 2017-01-10 and a birth year of 1998 matches both conditions
            // and is updated. One born in 1995 fails YEAR(birthdate) >= 1996 and keeps its class.
            // Rerunning sets the same value on the same rows.
            this.MSSQLDM.ExecuteSQL(sql);
        }

        /// <summary>
        /// Adds IndependentPractitioner to EmployeeActor in the first phase. The second phase then
        /// rebuilds the employee views and procedures, which follow the column.
        /// </summary>
        [OpusDB(2433, OpusAppVer.Opus71, 2433, OPUS.Main.OpusBuild.General)]
        public void Update2433()
        {
            //SW-33406 (Changing logic for if its classified as a school dentist/health IP)
			
            // If there isnt a Employee.IndependentPractitioner field, add it
            //Phase_1
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "IndependentPractitioner"))
                DM.CreateField("EmployeeActor", "IndependentPractitioner");	
			
			
            //Phase_2
            DM.CreateView("EmployeeSimple");
            // Same four procedures and two views as the other EmployeeActor steps, rebuilt in the
            // same order.
            DM.CreateView("Employee");

            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("SelectEmployeeByID");
        }

        /// <summary>
        /// Only a comment line; the InsertRecord procedure is regenerated in the next step.
        /// </summary>
        [OpusDB(2434, OpusAppVer.Opus71, 2434, OPUS.Main.OpusBuild.General)]
        public void Update2434()
        {
            //SW-33240, InsertRecord added too
        }

        /// <summary>
        /// Regenerates the InsertRecord procedure only.
        /// </summary>
        [OpusDB(2435, OpusAppVer.Opus71, 2435, OPUS.Main.OpusBuild.General)]
        public void Update2435()
        {
            DM.CreateSP("InsertRecord");
        }

        /// <summary>
        /// Retypes ExportInvoiceStatus with UpdateField, giving an explicit opSmallInt type, and
        /// adds two guarded columns to EconomySettingActor.
        /// </summary>
        [OpusDB(2440, OpusAppVer.Opus71, 2440, OPUS.Main.OpusBuild.General)]
        public void Update2440()
        {
            // SW-36100
            DM.UpdateField("EconomySettingActor", "ExportInvoiceStatus", FieldType.opSmallInt, true);
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportInvoiceDate"))
                DM.CreateField("EconomySettingActor", "ExportInvoiceDate");
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "RollbackFeesForCredicare"))
                DM.CreateField("EconomySettingActor", "RollbackFeesForCredicare");

            // Both the Enterprise and the Business view, each with its own insert and update
            // procedures, are rebuilt after the EconomySettingActor changes.
            DM.CreateView("Enterprise");

            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");

            DM.CreateView("Business");

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");			
        }

        /// <summary>
        /// Adds the DefaultURLNHN column if it is missing, and only then writes a value into it.
        /// </summary>
        [OpusDB(2441, OpusAppVer.Opus71, 2441, OPUS.Main.OpusBuild.General)]
        public void Update2441()
        {
            // The column must exist before the UPDATE below, because that statement assigns
            // DefaultURLNHN.
            if (!DM.ObjectExist(ObjectType.Column, "ExternalService", "DefaultURLNHN"))
                DM.CreateField("ExternalService", "DefaultURLNHN");

            // SW-36370
            this.MSSQLDM.ExecuteSQL(@"UPDATE ExternalService SET DefaultURL = 'https://s1.credicare.no/CCInvoiceSecureSer/US.USDF.WebAPIService.USDFService.svc', DefaultURLNHN = 'https://privilix.credicare.no/USDFWebServiceV2/US.USDF.WebAPIService.USDFService.svc' WHERE ExternalServiceGUID = '712F6397-C247-48EA-9AC3-74E2DD4888E8'");
        }

        /// <summary>
        /// Empty body; no changes are made.
        /// </summary>
        [OpusDB(2442, OpusAppVer.Opus71, 2442, OPUS.Main.OpusBuild.General)]
        public void Update2442()
        {
        }

        /// <summary>
        /// Adds two columns to lnkPatientGuardian, each only when absent; no views or procedures
        /// are rebuilt.
        /// </summary>
        [OpusDB(2443, OpusAppVer.Opus71, 2443, OPUS.Main.OpusBuild.General)]
        public void Update2443()
        {
            //SW-19796
            if (!(DM.ObjectExist(ObjectType.Column, "lnkPatientGuardian", "GuardianAccess")))
                DM.CreateField("lnkPatientGuardian", "GuardianAccess");
            if (!(DM.ObjectExist(ObjectType.Column, "lnkPatientGuardian", "HasBeenSet")))
                DM.CreateField("lnkPatientGuardian", "HasBeenSet");
        }

        /// <summary>
        /// Creates two tables, each only when it is absent. As with the other table checks here,
        /// the table name is passed as both object arguments.
        /// </summary>
        [OpusDB(2444, OpusAppVer.Opus71, 2444, OPUS.Main.OpusBuild.General)]
        public void Update2444()
        {
            //SW-32464
            if (!(DM.ObjectExist(ObjectType.Table, "ListOfPriceLists", "ListOfPriceLists")))
                DM.CreateTable("ListOfPriceLists");

            if (!(DM.ObjectExist(ObjectType.Table, "lnkListOfPriceLists", "lnkListOfPriceLists")))
                DM.CreateTable("lnkListOfPriceLists");
        }

        /// <summary>
        /// Adds two access columns to CustomerHistory, then rebuilds the Guardian view and its
        /// insert and update procedures.
        /// </summary>
        [OpusDB(2445, OpusAppVer.Opus71, 2445, OPUS.Main.OpusBuild.General)]
        public void Update2445()
        {
            //SW-19790
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1HasAccess"))
                DM.CreateField("CustomerHistory", "Guardian1HasAccess");

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2HasAccess"))
                DM.CreateField("CustomerHistory", "Guardian2HasAccess");

            // The view comes before the procedures; the later guardian step keeps this order.
            DM.CreateView("Guardian");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");
        }

        /// <summary>
        /// Regenerates SearchFreeWorkPeriodsBELSAVEL again, with no schema change alongside it.
        /// </summary>
        [OpusDB(2446, OpusAppVer.Opus71, 2446, OPUS.Main.OpusBuild.General)]
        public void Update2446()
        {
            //SW-32112 
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        /// <summary>
        /// Adds CardType to EconomySettingActor, then rebuilds only the Business view and
        /// procedures, not the Enterprise ones.
        /// </summary>
        [OpusDB(2447, OpusAppVer.Opus71, 2447, OPUS.Main.OpusBuild.General)]
        public void Update2447()
        {
            // SW-37399
            if (!(DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "CardType")))
                DM.CreateField("EconomySettingActor", "CardType");

            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        /// <summary>
        /// Adds RescheduledBy to BookingHistory, then regenerates only the insert procedure for
        /// that table.
        /// </summary>
        [OpusDB(2453, OpusAppVer.Opus71, 2453, OPUS.Main.OpusBuild.General)]
        public void Update2453()
        {
            // SW-38304
            if (!DM.ObjectExist(ObjectType.Column, "BookingHistory", "RescheduledBy"))
                DM.CreateField("BookingHistory", "RescheduledBy");

            DM.CreateSP("InsertBookingHistory");
        }

        /// <summary>
        /// Adds a column to BookingModelObject, then rebuilds the BookingModel view before its
        /// insert and update procedures.
        /// </summary>
        [OpusDB(2454, OpusAppVer.Opus71, 2454, OPUS.Main.OpusBuild.General)]
        public void Update2454()
        {
            // SW-34310
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "ChangeInWebLimit"))
                DM.CreateField("BookingModelObject", "ChangeInWebLimit");

            DM.CreateView("BookingModel");

            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
        }

        /// <summary>
        /// Adds one column to TKassen when it is absent; nothing else is regenerated.
        /// </summary>
        [OpusDB(2455, OpusAppVer.Opus71, 2455, OPUS.Main.OpusBuild.General)]
        public void Update2455()
        {
            // SW-38469
            if (!(DM.ObjectExist(ObjectType.Column, "TKassen", "Merknad")))
                DM.CreateField("TKassen", "Merknad");
        }

        /// <summary>
        /// Only a comment line; no statement runs.
        /// </summary>
        [OpusDB(2456, OpusAppVer.Opus71, 2456, OPUS.Main.OpusBuild.General)]
        public void Update2456()
        {
            // SW-34069
        }

        /// <summary>
        /// Updates a single entry of the predefined PermissionEntity data instead of the Setting
        /// data used elsewhere.
        /// </summary>
        [OpusDB(2457, OpusAppVer.Opus71, 2457, OPUS.Main.OpusBuild.General)]
        public void Update2457()
        {
            // SW-38749
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 206, true);
        }

        /// <summary>
        /// Adds one column to lnkPatientGuardian and two to SMSSettings, each behind its own check,
        /// then rebuilds the Guardian view and procedures.
        /// </summary>
        [OpusDB(2460, OpusAppVer.Opus71, 2460, OPUS.Main.OpusBuild.General)]
        public void Update2460()
        {
            //SW-38660
            if (!(DM.ObjectExist(ObjectType.Column, "lnkPatientGuardian", "GuardianSMS")))
                DM.CreateField("lnkPatientGuardian", "GuardianSMS");

            if (!(DM.ObjectExist(ObjectType.Column, "SMSSettings", "SMSGuardian1")))
                DM.CreateField("SMSSettings", "SMSGuardian1");

            if (!(DM.ObjectExist(ObjectType.Column, "SMSSettings", "SMSGuardian2")))
                DM.CreateField("SMSSettings", "SMSGuardian2");

            // Only the Guardian objects are regenerated, even though SMSSettings also gained
            // columns.
            DM.CreateView("Guardian");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");

        }

        /// <summary>
        /// Adds LogFolderPath to PayTerminalPhysical, then regenerates the update procedure before
        /// the insert procedure.
        /// </summary>
        [OpusDB(2462, OpusAppVer.Opus71, 2462, OPUS.Main.OpusBuild.General)]
        public void Update2462()
        {
            if (!DM.ObjectExist(ObjectType.Column, "PayTerminalPhysical", "LogFolderPath"))
                DM.CreateField("PayTerminalPhysical", "LogFolderPath");

            DM.CreateSP("UpdatePayTerminalPhysical");
            DM.CreateSP("InsertPayTerminalPhysical");
        }

        /// <summary>
        /// Updates nine consecutive predefined Setting entries, 391 through 399, in ascending
        /// order.
        /// </summary>
        [OpusDB(2463, OpusAppVer.Opus71, 2463, OPUS.Main.OpusBuild.General)]
        public void Update2463()
        {
            // SW-36386
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 391, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 392, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 393, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 394, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 395, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 396, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 397, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 398, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 399, true);
        }

        /// <summary>
        /// Empty body; no schema or data is touched.
        /// </summary>
        [OpusDB(2464, OpusAppVer.Opus71, 2464, OPUS.Main.OpusBuild.General)]
        public void Update2464()
        {
        }
    }
}
