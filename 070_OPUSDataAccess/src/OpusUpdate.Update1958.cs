/*
 * Moves existing data over to a standardized set of social-insurance references. After refreshing
 * one predefined PermissionEntity value, it runs the Supply routine that switches insurance
 * references to the standardized form. It then rewrites Treatment.Insurance_Guid through a fixed
 * list of old-to-new GUID pairs. The steps run strictly in this order inside one method, each as
 * its own call.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Both numeric attribute arguments repeat the number in the method name, 1958. Of the 27
        /// updates here, 17 pass Opus70 as the version and the other 10 pass Opus71.
        /// </summary>
        [OpusDB(1958, OpusAppVer.Opus70, 1958, OPUS.Main.OpusBuild.General)]
        public void Update1958()
        {
            // Fetches the PermissionEntity table from DB.PreDefinedDataTables by its key and calls
            // UpdatePreDefValue for the value 60 with the flag true. The same pattern recurs in
            // updates 1959, 1966 and 1974 with other values.
            this.DM.UpdatePreDefValue(this.DM.DB.PreDefinedDataTables["PermissionEntity"], 60, true);

            // Constructs a throwaway Supply in the login's database culture, copies
            // MSSQLDM.LoginInfo into it, and runs its social-insurance special function with the
            // ChangeReferenceToStandarized option before any Treatment row is touched.
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.ChangeReferenceToStandarized);
            //Ændring af Socialforsikrings tabel, skulle IKKE bryde reference til TreamtmentTable!!!25/06-2007

            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{9459951A-21BE-4499-8DCB-99D0A0F95E62}' Where Insurance_Guid='{754DFF23-C98B-4A9F-8CA4-5BC55B67C89A}'");
            // This statement, the one just above and the 26 below each move Treatment rows from
            // one Insurance_Guid to another by matching the old value exactly. A row whose
            // Insurance_Guid is NULL, or matches no listed old value, keeps it. Example: a row
            // holding this line's WHERE value gets its SET value, and later lines never match it
            // again unless that SET value also appears as a later WHERE value.
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{7B467C57-05FD-48A8-8880-17F1A32E8781}' Where Insurance_Guid='{8B528566-23F2-4D0C-A57F-9BCD6B75F25D}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{529BB74D-DC8B-4B05-BA21-3AC6C691AD7D}' Where Insurance_Guid='{FFA579ED-1420-4FAB-851D-13A488E30EC2}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{0AD7B610-2F42-4ABB-9E1E-D931DA9C5B02}' Where Insurance_Guid='{D3F16B10-7E73-4FE7-9005-9E0637FF05D3}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{3E5D2865-BF7F-4670-B223-95D8CCD1E444}' Where Insurance_Guid='{8C101728-4254-447D-9910-36734007949E}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{5C8E43A4-3502-4876-8C5B-996BCB5CE3F9}' Where Insurance_Guid='{DB074D9A-0FC2-44A2-ABDB-FF935F9D1AC8}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{DCDFA59A-670B-450D-B32B-AF25D06FFD31}' Where Insurance_Guid='{53F13FF6-8A39-40F5-B797-ACE041E95584}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{515F324C-AD72-432F-AED1-5A676E4D9E1B}' Where Insurance_Guid='{82380065-37B9-4744-80FE-3CCE54E9F125}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{D0FAC1F1-2BD5-44ED-ACA7-C86899CC3833}' Where Insurance_Guid='{2FC7D40E-454E-404D-816A-A5F0949DF9A8}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{8047FAB9-FAEA-40BA-BAB3-B0872F9EB862}' Where Insurance_Guid='{CD47A0D2-DD5B-4163-A2A8-25CD19569F4D}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{27883DB3-8C03-497E-93D9-02975B7CF8E7}' Where Insurance_Guid='{008F3F81-99A7-4213-977E-3ADCFD454E6A}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{2A639809-F3F9-430A-A273-E12ECD8B25C7}' Where Insurance_Guid='{616B86B8-3079-478C-AC6B-B35D7DEECF5C}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{A0AFB85D-2604-44D7-ABA5-0E5200E63C7C}' Where Insurance_Guid='{987C733D-4C07-4033-AF18-A9E4DF99DCE6}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{F0BD8523-7945-47E4-BC3A-5416C5E86657}' Where Insurance_Guid='{8E46331E-54B1-4425-A214-1DDBA0884BC5}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{D6BBE1D2-71A2-4868-B1A9-1FA0C0E1242F}' Where Insurance_Guid='{3AF8336A-3798-4CF0-967F-B49276DF9A2D}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{4CA767B0-3ED7-40DB-AE57-763D4941B9D8}' Where Insurance_Guid='{58098A32-1762-47DD-BB1F-6A6DA5B78F06}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{2B05E35A-AEA1-4C35-B114-D17FF7E1962A}' Where Insurance_Guid='{3E237386-C951-4E18-8613-9370AA969B31}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{F5B98113-D1C0-4B8D-880D-AA047799EAB1}' Where Insurance_Guid='{3AD0984D-1ADD-45E4-BECE-EDAA6B1F8F68}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{3592AB8D-7549-4DC0-B568-996603EB38A6}' Where Insurance_Guid='{22C442DB-69AE-4CE9-805B-C526AE69CFEA}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{3179C0C1-7BEF-48F0-8DD8-74D3C44F2830}' Where Insurance_Guid='{FBA4B9AC-33BF-4533-86D0-50DD8917244E}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{D8850B79-F4AA-41CB-B886-977E426DEA11}' Where Insurance_Guid='{3DF39273-063E-4F10-AC75-91E57FD03ADE}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{E51ACF32-2E17-4901-A610-CE371405DB79}' Where Insurance_Guid='{AC60B439-FCAB-4576-A15C-F188F1BD85D2}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{77BA8593-E728-43E0-AA23-6138B4043D91}' Where Insurance_Guid='{21299F69-D08E-4F67-BC8B-E03188E0EE95}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{F90DE8C2-579C-4B88-B96A-6E4CA49D3562}' Where Insurance_Guid='{8D3D1565-A476-41EC-86BE-39D92E2860B9}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{3468804E-0784-4734-9304-49C3FD3AA02F}' Where Insurance_Guid='{6716C3F9-2485-445D-AD57-376BAA1DFB06}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{B6BDE74A-E0F7-447F-B514-CAFBC650058F}' Where Insurance_Guid='{513EA9CB-BC15-4C27-9D59-AF8F9A811975}'");
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{A7E4C5E8-AED5-4830-BD67-A2706E24B469}' Where Insurance_Guid='{D162742B-FC86-413B-841B-E97B2A4C47CB}'");
            // Statements run top to bottom, so a pair appended after this one runs after every
            // remap above and sees their results.
            this.MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{45A4C499-BF20-4EC9-8709-7565D981BA97}' Where Insurance_Guid='{66CF53D1-96C4-49C6-A558-DD889A4CAA66}'");
        }
    }
}
