// steps of OpusUpdate.45 that wait for what stands nowhere: Setting, Supply.SpecialFunctionUpdateICD10, Supply.SpecialFunctionUpdateICD10Diagnosis, Supply.SpecialFunctionUpdateNoBehForm, Supply.SpecialFunctionUpdateSocialInsurance, Supply.SpecialFunctionUpdateSocialInsuranceOffices, eSpecialFunctionUpdateOption.TreatmentCodes (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System.Data.SqlClient;
using System.Text;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB((short)2491, OpusAppVer.Opus71, (short)2491, OPUS.Main.OpusBuild.General)]
        public void Update2491()
        {

            /* Ver. 2.91: 29-08-23: (#26066L) Trygdekoder og tariff 2024  */


            // Oppdatere legekontortabellen
            {
                // The braces limit the scope of S to this block. A new Supply object is built with
                // the current login.
                Supply S = new Supply(MSSQLDM.LoginInfo.DBCulture);

                S.LoginInfo = MSSQLDM.LoginInfo;
                S.SpecialFunctionUpdateSocialInsuranceOffices();
            }


            // Utbedrer rettet feil i avr06162401

            this.MSSQLDM.ExecuteSQL(
                "Update Treatment Set Insurance_Guid='{C71F3680-56B5-4D5A-8BD1-6DB8609BF4A0}' Where Insurance_Guid='{02254FFE-2BF8-4940-8466-64E04DAFFDFD}'");

            // Each remap is a separate statement. A failure part way through leaves the earlier
            // remaps already applied.
            this.MSSQLDM.ExecuteSQL(
                "Update Treatment Set Insurance_Guid='{DCDFA59A-670B-450D-B32B-AF25D06FFD31}' Where Insurance_Guid='{9E7E8165-912E-4076-AC54-3495EB9E31F5}'");

            this.MSSQLDM.ExecuteSQL(
                "Update Treatment Set Insurance_Guid='{515F324C-AD72-432F-AED1-5A676E4D9E1B}' Where Insurance_Guid='{10E3A89E-1539-4FF4-9715-EFC840275329}'");

            this.MSSQLDM.ExecuteSQL(
                "Update Treatment Set Insurance_Guid='{D0FAC1F1-2BD5-44ED-ACA7-C86899CC3833}' Where Insurance_Guid='{77E359BA-698B-4D92-9342-B87A2D41E8F4}'");


            // Ver. 2.54 (AVR27100021) Oppdaterer trygdekoder
            this.MSSQLDM.ExecuteSQL(
                    "Update Treatment Set Insurance_Guid='{153F50D7-A347-41F5-BB4C-00458B737D2B}' Where Insurance_Guid='{CF5AD4BC-1B09-43AC-A745-49DBB12C231F}'");
            // The remaps run in sequence. A GUID that is the target of one statement and the
            // source of a later one would be moved twice, so keep the order intact when adding
            // entries.
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{52ADCD33-693C-4E2C-92E0-3FAD73C03846}' Where Insurance_Guid='{047477B9-C0D4-4436-813B-4174E6020BA8}'");


            // Ver. 2.54 (AVR27100019) Oppdatere trygdekoder for ikke registrerbare + den bytta ut i avd02072301 	
            this.MSSQLDM.ExecuteSQL(
                    "Update Treatment Set Insurance_Guid='{168F0EDA-3FE4-4DFE-BFC0-88535E28B048}' Where Insurance_Guid='{4A45F4ED-3BFF-4175-B6DF-53B6AC2F1CA3}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{494E28FD-DB9E-4991-963D-E3B24A708ECD}' Where Insurance_Guid='{DDF4CFC5-3C00-464C-B53A-6C4F281B058F}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{27883DB3-8C03-497E-93D9-02975B7CF8E7}' Where Insurance_Guid='{5BA751D6-C0EB-45F7-A833-CF8F377BD618}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{64652972-9EB3-40F5-A82F-0D9C2DCFFC73}' Where Insurance_Guid='{408F561D-A4F8-4C70-AFFD-737391EBB7D2}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{875E359C-454B-4936-99BD-50C3A0857A3E}' Where Insurance_Guid='{86F38A1A-E4F8-4DCB-9CC8-62F19AAF98A6}'");


            // Ver. 2.58
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{04E65F1C-D4BA-4937-BD29-D19C93023EEC}' Where Insurance_Guid='{D47299A1-3560-4A47-BD00-2175FADEAC75}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{23B2A92E-DEF2-4128-9654-77F63D071253}' Where Insurance_Guid='{C5B23E73-2C95-4869-B6F7-276F21A88415}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{23E8AA48-3132-4E0F-9D15-4E014CC7EFC1}' Where Insurance_Guid='{6F9F2206-B57E-4781-99B8-B5C517748871}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{91924E65-C161-4512-8A52-4C498D834425}' Where Insurance_Guid='{123CD2B1-406E-4C8D-865D-BBC78961A510}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{64FBAC95-7FDA-4F98-BE6F-0ABAA79B83B0}' Where Insurance_Guid='{7448CE38-A6E6-4C7F-8A28-7EEF92A31A7C}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{77BA8593-E728-43E0-AA23-6138B4043D91}' Where Insurance_Guid='{EC2C2AC8-63AC-4C97-B7AD-FB63313AA646}'");
            // This remap appears again just below, together with a label comment. The second run
            // finds no remaining source rows.
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{2B46B665-3D8B-43E4-AAB3-AD2D1C43B63F}' Where Insurance_Guid='{DAB8F333-E5B0-4D9C-A578-CE749074DF8E}'");

            //Ginekologi Forkynt / Behandlingsassistent Ginekologi Forkynt ::::: 2B46B665-3D8B-43E4-AAB3-AD2D1C43B63F
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{2B46B665-3D8B-43E4-AAB3-AD2D1C43B63F}' Where Insurance_Guid='{DAB8F333-E5B0-4D9C-A578-CE749074DF8E}'");

            //Ginekologi Forkyntt telefon ::::::::::: 53E7F031-FF1B-4B92-B64F-B8E9FFB460CC

            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{53E7F031-FF1B-4B92-B64F-B8E9FFB460CC}' Where Insurance_Guid='{0D38491F-317F-4445-A79D-9B3A36A5D9B8}'");
            // This is a repeat of the statement above, and by then no rows are left to change.
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{53E7F031-FF1B-4B92-B64F-B8E9FFB460CC}' Where Insurance_Guid='{0D38491F-317F-4445-A79D-9B3A36A5D9B8}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{FCF59DD2-001C-478A-BD90-E1908BFCC38D}' Where Insurance_Guid='{E2D0D84F-6784-4ADD-A6B6-B67B0530E568}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{0A5247ED-125C-4157-9040-F20BFF1E2038}' Where Insurance_Guid='{3C525735-0B12-4E09-B116-2C30A64FC3E3}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{572A5C9E-F9C0-4F44-845B-4E40EABB67EE}' Where Insurance_Guid='{ED55DD3C-BEFE-48EF-BA6C-4AC1BA153457}'");

            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{27800B2A-B4E0-4AD1-B307-E8AE7A789DC2}' Where Insurance_Guid='{EF95B39B-7A27-4BBF-AEDF-7D177F3D8F9A}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{A7E4C5E8-AED5-4830-BD67-A2706E24B469}' Where Insurance_Guid='{FBC90431-1D2F-4517-8F00-991FECE13F02}'");
            this.MSSQLDM.ExecuteSQL(
                        "Update Treatment Set Insurance_Guid='{45A4C499-BF20-4EC9-8709-7565D981BA97}' Where Insurance_Guid='{642D48F1-E073-4649-A585-7DC7B878EC29}'");
        }

        [OpusDB((short)2483, OpusAppVer.Opus71, (short)2483, OPUS.Main.OpusBuild.General)]
        public void Update2483()
        {


            /* 16-06-23: #24257-2L Dagbok støttelse for ICD10-diagnosekoder + Hurtighenvisninger + Bonusmerkte kurvikoder */

            if (!DM.ObjectExist(ObjectType.Table, "ICD10Diagnosis", "ICD10Diagnosis"))
                DM.CreateTable("ICD10Diagnosis");


            // Utfør spesialfunksjon Oppdatere ICD10 oppslag
            Supply S = new Supply(MSSQLDM.LoginInfo.DBCulture);
            // ICD10 lookup data is refreshed only after the ICD10Diagnosis table has been created
            // just above.
            S.LoginInfo = this.MSSQLDM.LoginInfo;

            // The ICD10 lookup is updated before the diagnosis table is filled.
            S.SpecialFunctionUpdateICD10();
            S.SpecialFunctionUpdateICD10Diagnosis();

        }

        [OpusDB((short)2464, OpusAppVer.Opus71, (short)2464, OPUS.Main.OpusBuild.General)]
        public void Update2464()
        {

            /* 09-03-023: (#21045L/21200L) Oppdatering av prislister --3 (Endring: Spesialtest Lueprober + Sjekk for NoBeh) */

            Supply S = new Supply(MSSQLDM.LoginInfo.DBCulture);
            // The Supply object is given the upgrade's LoginInfo, so the special functions below
            // act on the database being upgraded. The culture passed to the constructor comes from
            // that same login.
            S.LoginInfo = this.MSSQLDM.LoginInfo;

            // The treatment codes are refreshed first, then the offices, then the NoBeh form, in
            // that order within this one step.
            S.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.TreatmentCodes);
            S.SpecialFunctionUpdateSocialInsuranceOffices();
            S.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB((short)2463, OpusAppVer.Opus71, (short)2463, OPUS.Main.OpusBuild.General)]
        public void Update2463()
        {
            // 16-12-22: Regskjema
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptPatientEnabled, true);
            // Each registration-form setting is written on its own call. The order of these calls
            // does not depend on any step between them.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptPatientMatchType, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptWarningEnabled, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptApproved, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptApprovedColor, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptNotApproved, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptNotApprovedDiffPatient, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptNotFound, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegformCheckReceptNotFoundColor, true);
        }
    }
}
