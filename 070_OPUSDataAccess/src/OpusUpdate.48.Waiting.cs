// steps of OpusUpdate.48 that wait for what stands nowhere: Setting, Supply.SpecialFunctionUpdateCommunicationTemplate, Supply.SpecialFunctionUpdateNoBehForm, Supply.SpecialFunctionUpdateSocialInsurance, Supply.SpecialFunctionUpdateTba, Supply.SpecialFunctionUpdateZipcode, eSpecialFunctionUpdateOption.ManipulateDatabase (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(2809, OpusAppVer.Opus71, 2809, OPUS.Main.OpusBuild.General)]
        public void Update2809()
        {
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateZipcode();
        }

        [OpusDB(2774, OpusAppVer.Opus71, 2774, OPUS.Main.OpusBuild.General)]
        public void Update2774()
        {
            // The old rates for this price list are deleted before
            // SpecialFunctionUpdateSocialInsurance runs. The treatments are only repointed to
            // their new insurance GUIDs after that call, so each treatment moves from an old GUID
            // to a new one.
            MSSQLDM.ExecuteSQL("DELETE From InsuranceRatesNo WHERE PriceList_GUID = '{D98CFBC0-6F10-4535-A26A-9213253E2022}'");
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.ManipulateDatabase);
            // Each statement maps one old insurance GUID to one new one. None of the new GUIDs
            // appears as an old one, so the order of the five statements does not matter and
            // running them again changes nothing.
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{32CA3999-B0FB-4EE2-B4F2-6B0804F1C5A3}' Where Insurance_Guid='{153F50D7-A347-41F5-BB4C-00458B737D2B}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{F4F13790-1682-4565-B4CA-A19A4CA18B08}' Where Insurance_Guid='{52ADCD33-693C-4E2C-92E0-3FAD73C03846}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{DB9B7541-F07F-4480-BB0D-2354CD114019}' Where Insurance_Guid='{168F0EDA-3FE4-4DFE-BFC0-88535E28B048}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{5BC96573-2E27-414E-B357-54D4DB48AA1C}' Where Insurance_Guid='{494E28FD-DB9E-4991-963D-E3B24A708ECD}'");
            MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{047CB53A-27E7-482F-BBFA-3BA7346BB526}' Where Insurance_Guid='{AD59273D-6A73-4FC3-85E9-F35371517579}'");
        }

        [OpusDB(2768, OpusAppVer.Opus71, 2768, OPUS.Main.OpusBuild.General)]
        public void Update2768()
        {
            // The column is only added when NExport exists. If the table is missing, the step just
            // updates the setting.
            if (DM.ObjectExist(ObjectType.Table, "NExport", "NExport") && !DM.ObjectExist(ObjectType.Column, "NExport", "HonRedGrpG"))
            {
                DM.CreateField("NExport", "HonRedGrpG");
            }
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.TreatmentMCsYes, true);

        }

        [OpusDB(2749, OpusAppVer.Opus71, 2749, OPUS.Main.OpusBuild.General)]
        public void Update2749()
        {
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateCommunicationTemplate();
        }

        [OpusDB(2746, OpusAppVer.Opus71, 2746, OPUS.Main.OpusBuild.General)]
        public void Update2746()
        {
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(2741, OpusAppVer.Opus71, 2741, OPUS.Main.OpusBuild.General)]
        public void Update2741()
        {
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

            // Supply runs with the database culture of the current login. The five tables above
            // must exist before this call.
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateTba();
        }

        [OpusDB(2728, OpusAppVer.Opus71, 2728, OPUS.Main.OpusBuild.General)]
        public void Update2728()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.IsOnlyAvailableObjectsInPreBooking, true);
        }

        [OpusDB(2722, OpusAppVer.Opus71, 2722, OPUS.Main.OpusBuild.General)]
        public void Update2722()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.IsBusinessNoInLodri, true);
        }
    }
}
