/*
 * Schema and reference-data migration steps for the OPUS database, numbered 2009 to 2061, written
 * as methods of the partial OpusUpdate class, each tagged with an OpusDB attribute carrying its
 * number and an OpusAppVer value. Every step works through the DM helper: tables and columns are
 * created only after ObjectExist reports them absent, while views and stored procedures are passed
 * to CreateView and CreateSP without any check. Data fixes go through MSSQLDM.ExecuteSQL as raw
 * SQL. UpdatePreDefValue adds enum-keyed entries to predefined-data tables, which are looked up by
 * name in DM.DB.PreDefinedDataTables. Within a method, table and column steps come before the view
 * and procedure calls that follow them.
 */
using System;
using OPUS.BusinessLogic.Framework;
using System.Text;
using OPUS.Main;
using DataAccess.DB;
using OPUS.DataAccess.Main;
using System.Linq;
using OPUS.DataAccess;
using static OPUS.DataAccess.DBManager;
using OPUS.Resource.Messages;
namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        /// <summary>
        /// Adds the CountyActor and SectionActor tables, three PatientActor columns and the
        /// customer stored procedures. Each table or column is created only when ObjectExist
        /// reports it missing, so a rerun leaves existing objects alone.
        /// </summary>
        [OpusDB(2009, OpusAppVer.Opus71, 2009)]
        public void Update2009()
        {
            //Create CountyActor Table
            if (!DM.ObjectExist(ObjectType.Table, "CountyActor", "CountyActor"))
            {
                DM.CreateTable("CountyActor");
               // insert all MainActor with counties
               var SQL = new StringBuilder();
                // The seeding insert sits inside the CountyActor creation branch, so it runs only
                // when the table was just created, and a rerun does not add the same ActorID rows
                // twice. Only ActorID is supplied, for the MainActor rows whose ActorType is -7.
                SQL.Append("INSERT INTO CountyActor \n");
                SQL.Append("            (ActorID) \n");
                SQL.Append("SELECT ActorID \n");
                SQL.Append("FROM   MainActor \n");
                SQL.Append("WHERE  ActorType = -7 ");
                this.MSSQLDM.ExecuteSQL(SQL.ToString());
            }
            //Create SectionActor Table
            if (!DM.ObjectExist(ObjectType.Table, "SectionActor", "SectionActor"))
            {
                DM.CreateTable("SectionActor");
            }
            //Create columns in PatientActor
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "County_ID"))
            {
                // Each PatientActor column has its own existence check, so a database that already
                // has some of the three still receives the missing ones.
                DM.CreateField("PatientActor", "County_ID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "Home_ID"))
            {
                DM.CreateField("PatientActor", "Home_ID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "Section_ID"))
            {
                DM.CreateField("PatientActor", "Section_ID");
            }
            //Stored procedures related to Customers
            DM.CreateSP("SelectCustomer");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
        }

        /// <summary>
        /// Adds CareModel to SePatientActor only if it is absent. It then calls CreateView for
        /// BPatient and Patient and CreateSP for the four patient insert and update procedures,
        /// with the Patient view and procedures handled after the column step.
        /// </summary>
        [OpusDB(2010, OpusAppVer.Opus71, 2010)]
        public void Update2010()
        {
            DM.CreateView("BPatient");
            //CareModel added to SePatientActor
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "CareModel"))
            {
                DM.CreateField("SePatientActor", "CareModel");
            }
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientSe");
            DM.CreateSP("UpdatePatientSe");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
        }

        /// <summary>
        /// The predefined-data table is fetched from DM.DB.PreDefinedDataTables by name, and the
        /// enum member is passed as its underlying integer. Convert.ToInt32 and an int cast give
        /// the same number here.
        /// </summary>
        [OpusDB(2011, OpusAppVer.Opus70, 2011)]
        public void Update2011()
        {
            //Add Color on Booking
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Convert.ToInt32(Setting.RenveroGroupColor), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)OPUS.Main.Entity.Customer), true);
        }

        /// <summary>
        /// Same UpdatePreDefValue pattern, adding the CountyActor and SectionActor entities to the
        /// PermissionEntity table.
        /// </summary>
        [OpusDB(2012, OpusAppVer.Opus71, 2012)]
        public void Update2012()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)OPUS.Main.Entity.CountyActor), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)OPUS.Main.Entity.SectionActor), true);
        }

        [OpusDB(2013, OpusAppVer.Opus71, 2013)]
        public void Update2013()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Convert.ToInt32(Setting.RiksTBVerno), true);
        }

        [OpusDB(2014, OpusAppVer.Opus70, 2014)]
        public void Update2014()
        {
            // The view is created before the two updates below point the report source at it.
            DM.CreateView("PivotBooking");
            // Both updates target one PivotGridReportSource row by GUID. The stored query uses SET
            // LANGUAGE, so SQL Server reads date strings in British day-month-year order. Its
            // filter is (BookingStart BETWEEN @StartDate AND @Enddate) OR @StartDate IS NULL, so
            // passing a null start date returns every PivotBooking row.
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\" SELECT * FROM PivotBooking WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null'  WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");
            // The column mapping XML is the string Staticvalues.PivotBooking_SE returns, placed
            // directly inside a quoted SQL literal.
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotBooking_SE() + "' WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");
        }

        /// <summary>
        /// Empty body: running this step makes no schema or data change. The same holds for
        /// Update2026, 2029, 2031, 2032, 2034, 2050, 2055 and 2060.
        /// </summary>
        [OpusDB(2015, OpusAppVer.Opus70, 2015)]
        public void Update2015()
        {
        }

        [OpusDB(2016, OpusAppVer.Opus71, 2016)]
        public void Update2016()
        {
            DM.CreateSP("SearchFreeWorkPeriods");
        }

        /// <summary>
        /// CountyInvoice is created only when ObjectExist reports the table absent.
        /// </summary>
        [OpusDB(2017, OpusAppVer.Opus71, 2017)]
        public void Update2017()
        {
            // Add CountAInvoice
            if (!DM.ObjectExist(ObjectType.Table, "CountyInvoice", "CountyInvoice"))
            {
                DM.CreateTable("CountyInvoice");
            }
        }

        [OpusDB(2018, OpusAppVer.Opus71, 2018)]
        public void Update2018()
        {
            // The Region group goes to the PermissionEntityGroup table, and the CountyInvoice and
            // BookerProfile entities go to PermissionEntity.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], ((int)EntityGroup.Region), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)OPUS.Main.Entity.CountyInvoice), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)OPUS.Main.Entity.BookerProfile), true);
        }

        [OpusDB(2019, OpusAppVer.Opus70, 2019)]
        public void Update2019()
        {
            // Five TreatmentCode enum members are registered, each by its integer value, in the
            // TreatmentCode predefined-data table.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], Convert.ToInt32(TreatmentCode.icdf65), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], Convert.ToInt32(TreatmentCode.Prr), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], Convert.ToInt32(TreatmentCode.cnd), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], Convert.ToInt32(TreatmentCode.anc), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], Convert.ToInt32(TreatmentCode.knp), true);
        }

        [OpusDB(2020, OpusAppVer.Opus71, 2020)]
        public void Update2020()
        {
            // Ändra bruxism stavning i rutinkoder
            DM.UpdateField("HealthField", "FieldName", FieldType.opVarchar, 300, false);
            // FieldName is redefined as varchar(300) just before this write, so the text from
            // Properties.Resources.strBruxism has room for up to 300 characters. Only rows whose
            // Code is '1390' are changed.
            this.MSSQLDM.ExecuteSQL("UPDATE HealthField SET FieldName ='" + Properties.Resources.strBruxism + "' WHERE Code = '1390' ");
        }

        [OpusDB(2022, OpusAppVer.Opus71, 2022)]
        public void Update2022()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)OPUS.Main.Entity.PatientCareOverview), true);
        }

        [OpusDB(2023, OpusAppVer.Opus71, 2023)]
        public void Update2023()
        {
            DM.CreateSP("InsertBookingHistory");
        }

        /// <summary>
        /// The WHERE clause matches only the old spelling, so once the rename has run, a rerun
        /// updates no rows.
        /// </summary>
        [OpusDB(2024, OpusAppVer.Opus70, 2024)]
        public void Update2024()
        {
            // name change in table Fylke
            this.MSSQLDM.ExecuteSQL("UPDATE Fylke SET Fylkenavn = 'Västra Götalands län' WHERE Fylkenavn = 'Vestra Götalands län'");
        }

        /// <summary>
        /// Registers one more Setting value through the same predefined-data pattern as Update2011.
        /// </summary>
        [OpusDB(2025, OpusAppVer.Opus71, 2025)]
        public void Update2025()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Convert.ToInt32(Setting.AgreeInvoiceInformation), true);
        }

        [OpusDB(2026, OpusAppVer.Opus71, 2026)]
        public void Update2026()
        {
        }

        [OpusDB(2027, OpusAppVer.Opus71, 2027)]
        public void Update2027()
        {
            DM.CreateSP("DeleteBookingModel");
        }

        [OpusDB(2028, OpusAppVer.Opus71, 2028)]
        public void Update2028()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Convert.ToInt32(Setting.ComputerName), true);
        }

        [OpusDB(2029, OpusAppVer.Opus70, 2029)]
        public void Update2029()
        {
        }

        /// <summary>
        /// RequireSSL is added to EmailSetting only if the column is missing.
        /// </summary>
        [OpusDB(2030, OpusAppVer.Opus71, 2030)]
        public void Update2030()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "RequireSSL"))
            {
                DM.CreateField("EmailSetting", "RequireSSL");
            }
        }

        [OpusDB(2031, OpusAppVer.Opus70, 2031)]
        public void Update2031()
        {
        }

        [OpusDB(2032, OpusAppVer.Opus70, 2032)]
        public void Update2032()
        {
        }

        /// <summary>
        /// Adds the STBPatientGroup_ID column and the STBPatientGroups lookup table and fills the
        /// table with coded groups. It then calls CreateView and CreateSP for the same Patient view
        /// and four procedures as Update2010.
        /// </summary>
        [OpusDB(2033, OpusAppVer.Opus71, 2033)]
        public void Update2033()
        {
            // STB Patient Groups - Tandvårdsnära läkmedelsbehandling
            // STBPatientGroup_ID added to SePatientActor
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "STBPatientGroup_ID"))
            {
                DM.CreateField("SePatientActor", "STBPatientGroup_ID");
            }

            // Patient groups (1100-2900) With card, (3100-3500) With letter
            if (!DM.ObjectExist(ObjectType.Table, "STBPatientGroups", "STBPatientGroups"))
            {
                DM.CreateTable("STBPatientGroups");
            }

            // Thirteen rows are inserted. The codes step by 200: ten from 1100 to 2900 and three
            // from 3100 to 3500.
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(1100, 'Muntorrhet pga. läkemedelsbeh.')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(1300, 'Muntorrhet pga. strålbehandling')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(1500, 'Sjögrens syndrom')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(1700, 'KOL och syrgas eller näringsdryck')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(1900, 'Cystisk fibros')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(2100, 'Ulcerös kolit')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(2300, 'Crohns sjukdom')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(2500, 'Tarmsvikt')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(2700, 'Erosioner pga. ätstörning el reflux')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(2900, 'Svårinställd diabetes')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(3100, 'Pågående dialysbehandling')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(3300, 'Immunosuppression pga. läkemedelsbeh.')");
            this.MSSQLDM.ExecuteSQL("INSERT INTO STBPatientGroups (Code, Text) VALUES(3500, 'Genomgången organtransplantation')");

            // The Patient view and procedures are handled after the new column and table exist
            // within this step.
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientSe");
            DM.CreateSP("UpdatePatientSe");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
        }

        [OpusDB(2034, OpusAppVer.Opus71, 2034)]
        public void Update2034()
        {
        }

        /// <summary>
        /// ReferencePrice2 is added if absent. TreatmentCode is then redefined through UpdateField
        /// with varchar length 5 and the flag true, where Update2020 passed false for its field.
        /// </summary>
        [OpusDB(2035, OpusAppVer.Opus70, 2035)]
        public void Update2035()
        {
            // Add column for differentiating between reference prices
            if (!DM.ObjectExist(ObjectType.Column, "SeReferencePriceList", "ReferencePrice2"))
            {
                DM.CreateField("SeReferencePriceList", "ReferencePrice2");
            }
            DM.UpdateField("SeReferencePriceList", "TreatmentCode", FieldType.opVarchar, 5, true);
        }

        [OpusDB(2036, OpusAppVer.Opus71, 2036)]
        public void Update2036()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Convert.ToInt32(Setting.CountyDentalCarePriceList), true);
        }

        [OpusDB(2037, OpusAppVer.Opus70, 2037)]
        public void Update2037()
        {
            // Flexecs #7006339 "f√§ltet¬†Slutf√∂rt¬†i¬†behandlingsplanen i Opus 7.1 √§r synkroniserat med f√§ltet Total¬†slutf√∂rt¬†i¬†CT/Faktura. Det √§r detta f√§lt som ska finnas med i CT/Faktura	"
            Supply oSupply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            // LoginInfo is assigned before the special function is called, so the Supply object
            // uses the same login as MSSQLDM. The constructor takes only the database culture from
            // it.
            oSupply.LoginInfo = this.MSSQLDM.LoginInfo;
            // SetToReadOnly is the option passed for the planned-completed update.
            oSupply.SpecialFunctionUpdatePlannedCompleted(OPUS.Main.eSpecialFunctionUpdateOption.SetToReadOnly);
        }

        [OpusDB(2038, OpusAppVer.Opus71, 2038)]
        public void Update2038()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)OPUS.Main.Entity.ObjectPermissionApply), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], ((int)OPUS.Main.Entity.ObjectPermissionAssign), true);
        }

        [OpusDB(2039, OpusAppVer.Opus71, 2039)]
        public void Update2039()
        {
            // Flexecs 7006329
            MainFetcher fetcher = new MainFetcher();
            // The fetcher is given DBFetcher's LoginInfo, so its reads of the application and
            // economy types go through that same login.
            fetcher.LoginInfo = this.DBFetcher.LoginInfo;

            OPUS.Main.MinorApplicationType minorApplType = fetcher.GetDBMinorApplicationType();
            EconomyType economyType = fetcher.GetDBEconomyType();
            
            // The account remap runs only when all three hold: the economy type is Swedish, the
            // minor application type is anything other than YeOlde, and the Account table exists.
            // Matching on both InternNo 101 and the old ExternNo 1580 leaves a row already set to
            // 1925, or one with any other external number, unchanged.
            if (economyType == EconomyType.Swedish && minorApplType != MinorApplicationType.YeOlde && DM.ObjectExist(ObjectType.Table, "Account", "Account"))
                this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo=1925 WHERE InternNo = 101 and ExternNo = 1580");
        }

        /// <summary>
        /// Adds twenty-four columns to rptFDoctorCert through the addfield lambda. The lambda wraps
        /// the ObjectExist check, so each column is created only if absent, and the rest are still
        /// added when some already exist.
        /// </summary>
        [OpusDB(2040, OpusAppVer.Opus71, 2040)]
        public void Update2040()
        {
            // Flexecs 7006245
            Action<string, string> addfield = ((tablename, columnname) => { if (!DM.ObjectExist(ObjectType.Column, tablename, columnname)) DM.CreateField(tablename, columnname); });

            addfield("rptFDoctorCert", "Purpose");
            addfield("rptFDoctorCert", "PurposeOtherDescription");
            addfield("rptFDoctorCert", "Occupation");
            addfield("rptFDoctorCert", "PrimaryDiseaseCode");
            addfield("rptFDoctorCert", "OtherDisease1Code");
            addfield("rptFDoctorCert", "OtherDisease2");
            addfield("rptFDoctorCert", "OtherDisease2Code");
            addfield("rptFDoctorCert", "RehabReferredTo");
            addfield("rptFDoctorCert", "RemainingCapacity");
            addfield("rptFDoctorCert", "FurtherWorkPossibilities");
            addfield("rptFDoctorCert", "AdditionalInfoAttached");
            addfield("rptFDoctorCert", "ConcernAccidentWork");
            addfield("rptFDoctorCert", "ConcernAccidentSpareTime");
            addfield("rptFDoctorCert", "ConcernAccidentTraffic");
            addfield("rptFDoctorCert", "ConcernAccidentOther");
            addfield("rptFDoctorCert", "ConcernOccupationalDisease");
            addfield("rptFDoctorCert", "ConcernOccupationalDiseaseDescription");
            addfield("rptFDoctorCert", "ConcernDonation");
            addfield("rptFDoctorCert", "ConcernAccidentOtherDescription");
            addfield("rptFDoctorCert", "ConcernDonorExamDate");
            addfield("rptFDoctorCert", "ConcernDonationDate");
            addfield("rptFDoctorCert", "ConcernDonatedTissue");
            addfield("rptFDoctorCert", "IncapacityPeriodStart");
            addfield("rptFDoctorCert", "IncapacityPeriodEnd");
        }

        [OpusDB(2041, OpusAppVer.Opus71, 2041)]
        public void Update2041()
        {
            DM.CreateSP("InsertRecord");
            DM.CreateSP("UpdateRecord");
        }

        /// <summary>
        /// Replaces three BookingObject indexes with one new index, and three Betaling indexes with
        /// another. In each group the old indexes are dropped before the new one is created.
        /// </summary>
        [OpusDB(2042, OpusAppVer.Opus71, 2042)]
        public void Update2042()
        {
            // Flexecs 7007127
            DM.DeleteIndex("BookingObject", "IX_BookingObject_ActorID_Start");
            DM.DeleteIndex("BookingObject", "IX_BookingObject_Start");
            DM.DeleteIndex("BookingObject", "IX_BookingObject_End");
            DM.CreateIndex("BookingObject", "IX_BookingObject_ActorID_Start_End_Status");
            DM.DeleteIndex("Betaling", "IX_Betaling_No");
            DM.DeleteIndex("Betaling", "IX_Betaling_PurreStatus");
            DM.DeleteIndex("Betaling", "IX_Betaling_PID");
            DM.CreateIndex("Betaling", "IX_Betaling_PID_Slettet_RestBel_Dato_No_PurreStatus");
        }

        /// <summary>
        /// Its attribute carries an extra OpusBuild.General argument. It adds the same
        /// BusinessActor column as Update2045, and because both steps are guarded, whichever runs
        /// second skips the creation.
        /// </summary>
        [OpusDB(2043, OpusAppVer.Opus70, 2043, OPUS.Main.OpusBuild.General)]
        public void Update2043()
        {   // Flexecs #8956427
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "NorwegianRegisteredCompany"))
                DM.CreateField("BusinessActor", "NorwegianRegisteredCompany");
        }

        [OpusDB(2044, OpusAppVer.Opus71, 2044)]
        public void Update2044()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], Convert.ToInt32(Setting.ShowTreatmentTimeCtrl), true);
        }



        /// <summary>
        /// Repeats the NorwegianRegisteredCompany column step from Update2043. It then calls
        /// CreateView for Business and CreateSP for its update and insert procedures, after the
        /// column is in place.
        /// </summary>
        [OpusDB(2045, OpusAppVer.Opus71, 2045)]
        public void Update2045()
        {
            // Flexecs #8956427
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "NorwegianRegisteredCompany"))
                DM.CreateField("BusinessActor", "NorwegianRegisteredCompany");

            DM.CreateView("Business");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertBusiness");
        }

        /// <summary>
        /// Four STB columns are added to SeFKPatientActor, each with its own guard, so any that
        /// already exist are skipped individually.
        /// </summary>
        [OpusDB(2046, OpusAppVer.Opus71, 2046)]
        public void Update2046()
        {
            // STB
            if (!DM.ObjectExist(ObjectType.Column, "SeFKPatientActor", "StbAmountAvailable"))
                DM.CreateField("SeFKPatientActor", "StbAmountAvailable");
            if (!DM.ObjectExist(ObjectType.Column, "SeFKPatientActor", "StbValidFrom"))
                DM.CreateField("SeFKPatientActor", "StbValidFrom");
            if (!DM.ObjectExist(ObjectType.Column, "SeFKPatientActor", "StbValidTo"))
                DM.CreateField("SeFKPatientActor", "StbValidTo");
            if (!DM.ObjectExist(ObjectType.Column, "SeFKPatientActor", "PatientStbId"))
                DM.CreateField("SeFKPatientActor", "PatientStbId");
        }

        [OpusDB(2047, OpusAppVer.Opus71, 2047)]
        public void Update2047()
        {
            // STB
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "STBAmount"))
                DM.CreateField("SeClaimMessage", "STBAmount");
            // This check runs the opposite way to the others: the column is dropped only when
            // ObjectExist finds it, so the delete is skipped on databases that never had it.
            if (DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "STBPatientGroup_ID"))
                DM.DeleteField("SeClaimMessage", "STBPatientGroup_ID");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "STBCause"))
                DM.CreateField("SeClaimMessage", "STBCause");
        }

        /// <summary>
        /// Calls CreateSP for the SeFKPatient insert and update procedures, after Update2046 has
        /// added the SeFKPatientActor columns.
        /// </summary>
        [OpusDB(2048, OpusAppVer.Opus71, 2048)]
        public void Update2048()
        {
            DM.CreateSP("InsertSeFKPatient");
            DM.CreateSP("UpdateSeFKPatient");
        }

        [OpusDB(2049, OpusAppVer.Opus71, 2049)]
        public void Update2049()
        {
            // Flexecs 9083274
            MainFetcher fetcher = new MainFetcher();
            fetcher.LoginInfo = this.DBFetcher.LoginInfo;

            OPUS.Main.MinorApplicationType minorApplType = fetcher.GetDBMinorApplicationType();
            EconomyType economyType = fetcher.GetDBEconomyType();

            // Uses the same gate as Update2039: Swedish economy type, not YeOlde, and the Account
            // table present. Here InternNo 301 moves from ExternNo 1512 to 3180, and rows with
            // another external number are untouched.
            if (economyType == EconomyType.Swedish && minorApplType != MinorApplicationType.YeOlde && DM.ObjectExist(ObjectType.Table, "Account", "Account"))
                this.MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo=3180 WHERE InternNo = 301 and ExternNo = 1512");
        }

        [OpusDB(2050, OpusAppVer.Opus71, 2050)]
        public void Update2050()
        {
        }

        /// <summary>
        /// SeDentalCareContractMessage gets the same STBAmount and STBCause column names that
        /// Update2047 adds to SeClaimMessage, each guarded separately.
        /// </summary>
        [OpusDB(2051, OpusAppVer.Opus71, 2051)]
        public void Update2051()
        {
            // STB
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "STBAmount"))
                DM.CreateField("SeDentalCareContractMessage", "STBAmount");
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "STBCause"))
                DM.CreateField("SeDentalCareContractMessage", "STBCause");
        }

        [OpusDB(2052, OpusAppVer.Opus71, 2052)]
        public void Update2052()
        {
            // booking model
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "Priority"))
                DM.CreateField("BookingModelObject", "Priority");

            // The BookingModel view and four booking-model procedures are passed to DM after the
            // Priority column step.
            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
            DM.CreateSP("SelectBookingModelDynamic");
            DM.CreateSP("SelectBookingModelList");
        }

        /// <summary>
        /// RfrStatus is added to SeDentalCareContractMessage only when the column is absent.
        /// </summary>
        [OpusDB(2053, OpusAppVer.Opus71, 2053)]
        public void Update2053()
        {
            // Flexecs 9380108
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "RfrStatus"))
                DM.CreateField("SeDentalCareContractMessage", "RfrStatus");
        }

        [OpusDB(2054, OpusAppVer.Opus71, 2054)]
        public void Update2054()
        {
            // Flexecs 9380364
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PreAssessmentReason"))
                DM.CreateField("SeClaimMessage", "PreAssessmentReason");
        }

        [OpusDB(2055, OpusAppVer.Opus71, 2055)]
        public void Update2055()
        {
        }

        [OpusDB(2056, OpusAppVer.Opus71, 2056)]
        public void Update2056()
        {
            // statistik / öppna patienter
            if (!DM.ObjectExist(ObjectType.Table, "SeStatisticalVisit", "SeStatisticalVisit"))
                DM.CreateTable("SeStatisticalVisit");

            // The visit and visit-treatment tables are checked and created independently, so
            // either one can be added when the other already exists.
            if (!DM.ObjectExist(ObjectType.Table, "SeStatisticalVisitTreatments", "SeStatisticalVisitTreatments"))
                DM.CreateTable("SeStatisticalVisitTreatments");
        }

        /// <summary>
        /// Adds the StatisticalVisits entity to PermissionEntity, cast directly to int rather than
        /// through Convert.ToInt32.
        /// </summary>
        [OpusDB(2057, OpusAppVer.Opus71, 2057)]
        public void Update2057()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.StatisticalVisits, true);
        }

        [OpusDB(2058, OpusAppVer.Opus71, 2058)]
        public void Update2058()
        {
            // Pivot
            DM.CreateView("PivotDental");
            DM.CreateView("PivotEconomy");
            // Both views are created first. Each pivot source row is then located by its own GUID
            // and given the mapping XML from the matching Staticvalues method.
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotDental_SE() + "' WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' ");
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_SE() + "' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
        }

        [OpusDB(2059, OpusAppVer.Opus71, 2059)]
        public void Update2059()
        {
            // PriceType is added to Journal only if it is missing.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "PriceType"))
                DM.CreateField("Journal", "PriceType");
        }

        [OpusDB(2060, OpusAppVer.Opus71, 2060)]
        public void Update2060()
        {
        }

        [OpusDB(2061, OpusAppVer.Opus71, 2061)]
        public void Update2061()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "DeletedByUser_ID"))
            {
                DM.CreateField("BaseBookingObject", "DeletedByUser_ID");
                // The foreign key is created only inside the branch that adds DeletedByUser_ID, so
                // it is not attempted again once the column exists.
                DM.CreateForeignKey("BaseBookingObject", "FK_BaseBookingObject_DeletedByUser_ID");
            }
            // DeletedDate has a separate guard, so it can be added even when DeletedByUser_ID is
            // already present.
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "DeletedDate"))
                DM.CreateField("BaseBookingObject", "DeletedDate");

            // The Booking view and UpdateBooking procedure are handled last, after both
            // BaseBookingObject column steps.
            DM.CreateView("Booking");
            DM.CreateSP("UpdateBooking");
        }
    }
}
