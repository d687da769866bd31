namespace OPUS.UI.Main.Properties {
    public partial class Resources {
        
        public static string frmPivotReport_GroupBox1 {
            get {
                return ResourceManager.GetString("frmPivotReport_GroupBox1", resourceCulture);
            }
        }
        
        public static string frmPivotReport_lblReportName {
            get {
                return ResourceManager.GetString("frmPivotReport_lblReportName", resourceCulture);
            }
        }
        
        public static string frmPivotReport_lblSavedReports {
            get {
                return ResourceManager.GetString("frmPivotReport_lblSavedReports", resourceCulture);
            }
        }
        
        public static string frmPivotReport_Text {
            get {
                return ResourceManager.GetString("frmPivotReport_Text", resourceCulture);
            }
        }
        
        public static string frmPosPayCardSelection_CardNumber {
            get {
                return ResourceManager.GetString("frmPosPayCardSelection_CardNumber", resourceCulture);
            }
        }
        
        public static string frmPosPayCardSelection_CardPayment {
            get {
                return ResourceManager.GetString("frmPosPayCardSelection_CardPayment", resourceCulture);
            }
        }
        
        public static string frmPosPayCardSelection_ExpirationDate {
            get {
                return ResourceManager.GetString("frmPosPayCardSelection_ExpirationDate", resourceCulture);
            }
        }
        
        public static string frmPosPayCardSelection_InvalidCardNumber {
            get {
                return ResourceManager.GetString("frmPosPayCardSelection_InvalidCardNumber", resourceCulture);
            }
        }
        
        public static string frmPosPayCardSelection_ManualCardEntry {
            get {
                return ResourceManager.GetString("frmPosPayCardSelection_ManualCardEntry", resourceCulture);
            }
        }
        
        public static string frmPosPayCardSelection_Month {
            get {
                return ResourceManager.GetString("frmPosPayCardSelection_Month", resourceCulture);
            }
        }
        
        public static string frmPosPayCardSelection_Title {
            get {
                return ResourceManager.GetString("frmPosPayCardSelection_Title", resourceCulture);
            }
        }
        
        public static string frmPosPayCardSelection_Year {
            get {
                return ResourceManager.GetString("frmPosPayCardSelection_Year", resourceCulture);
            }
        }
        
        public static string frmPriceGroup_Col_Description {
            get {
                return ResourceManager.GetString("frmPriceGroup_Col_Description", resourceCulture);
            }
        }
        
        public static string frmPriceGroup_Col_Name {
            get {
                return ResourceManager.GetString("frmPriceGroup_Col_Name", resourceCulture);
            }
        }
        
        public static string frmPriceGroup_Text {
            get {
                return ResourceManager.GetString("frmPriceGroup_Text", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdCancel_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdCancel_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdDelete_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdDelete_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdDeletePricelist_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdDeletePricelist_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdExcel_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdExcel_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdFilter_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdFilter_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdNew_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdNew_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdNewPricelist_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdNewPricelist_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdOk_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdOk_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdPriceGroups_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdPriceGroups_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdPrices_text {
            get {
                return ResourceManager.GetString("frmPriceList_cmdPrices_text", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdPrint_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdPrint_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdSave_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdSave_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdSavePricelist_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdSavePricelist_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_cmdSearch_tooltip {
            get {
                return ResourceManager.GetString("frmPriceList_cmdSearch_tooltip", resourceCulture);
            }
        }
        
        public static string frmPriceList_ConnectedToTreatment {
            get {
                return ResourceManager.GetString("frmPriceList_ConnectedToTreatment", resourceCulture);
            }
        }
        
        public static string frmPriceList_DeleteConstraintErrorMessage {
            get {
                return ResourceManager.GetString("frmPriceList_DeleteConstraintErrorMessage", resourceCulture);
            }
        }
        
        public static string frmPriceList_DeletePricelistConfirm1 {
            get {
                return ResourceManager.GetString("frmPriceList_DeletePricelistConfirm1", resourceCulture);
            }
        }
        
        public static string frmPriceList_DeletePricelistConfirm2 {
            get {
                return ResourceManager.GetString("frmPriceList_DeletePricelistConfirm2", resourceCulture);
            }
        }
        
        public static string frmPriceList_DeletePricelistWarningMsg {
            get {
                return ResourceManager.GetString("frmPriceList_DeletePricelistWarningMsg", resourceCulture);
            }
        }
        
        public static string frmPriceList_Exported {
            get {
                return ResourceManager.GetString("frmPriceList_Exported", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPriceListSelector_Text {
            get {
                return ResourceManager.GetString("frmPriceList_grdPriceListSelector_Text", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Description {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Description", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Groups {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Groups", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Isperhour {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Isperhour", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Medium {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Medium", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Own {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Own", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Pricecode {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Pricecode", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Pricegroup {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Pricegroup", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Surface {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Surface", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdPrices_Col_Vat {
            get {
                return ResourceManager.GetString("frmPriceList_grdPrices_Col_Vat", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdSelector_Col_Active {
            get {
                return ResourceManager.GetString("frmPriceList_grdSelector_Col_Active", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdSelector_Col_DefaultList {
            get {
                return ResourceManager.GetString("frmPriceList_grdSelector_Col_DefaultList", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdSelector_Col_Name {
            get {
                return ResourceManager.GetString("frmPriceList_grdSelector_Col_Name", resourceCulture);
            }
        }
        
        public static string frmPriceList_grdSelector_Col_Startdate {
            get {
                return ResourceManager.GetString("frmPriceList_grdSelector_Col_Startdate", resourceCulture);
            }
        }
        
        public static string frmPriceList_label1_Text {
            get {
                return ResourceManager.GetString("frmPriceList_label1_Text", resourceCulture);
            }
        }
        
        public static string frmPriceList_MustEnterSurfacePrompt {
            get {
                return ResourceManager.GetString("frmPriceList_MustEnterSurfacePrompt", resourceCulture);
            }
        }
        
        public static string frmPriceList_OnlyDigitsAllowed {
            get {
                return ResourceManager.GetString("frmPriceList_OnlyDigitsAllowed", resourceCulture);
            }
        }
        
        public static string frmPriceList_PriceListGrid_Text {
            get {
                return ResourceManager.GetString("frmPriceList_PriceListGrid_Text", resourceCulture);
            }
        }
        
        public static string frmPriceList_RowsConnectedToTreatment {
            get {
                return ResourceManager.GetString("frmPriceList_RowsConnectedToTreatment", resourceCulture);
            }
        }
        
        public static string frmPriceList_SaveFailed {
            get {
                return ResourceManager.GetString("frmPriceList_SaveFailed", resourceCulture);
            }
        }
        
        public static string frmPriceList_Text {
            get {
                return ResourceManager.GetString("frmPriceList_Text", resourceCulture);
            }
        }
        
        public static string frmPriceList_VatDropDown_ColText {
            get {
                return ResourceManager.GetString("frmPriceList_VatDropDown_ColText", resourceCulture);
            }
        }
        
        public static string frmPriceListToolBox_Text {
            get {
                return ResourceManager.GetString("frmPriceListToolBox_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_btnGroups_Text {
            get {
                return ResourceManager.GetString("frmPrices_btnGroups_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_chkActive_Text {
            get {
                return ResourceManager.GetString("frmPrices_chkActive_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_chkSurface1_Text {
            get {
                return ResourceManager.GetString("frmPrices_chkSurface1_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_chkSurface2_Text {
            get {
                return ResourceManager.GetString("frmPrices_chkSurface2_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_chkSurface3_Text {
            get {
                return ResourceManager.GetString("frmPrices_chkSurface3_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_chkSurface4_Text {
            get {
                return ResourceManager.GetString("frmPrices_chkSurface4_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_colPriceList_Text {
            get {
                return ResourceManager.GetString("frmPrices_colPriceList_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_ConfirmDeleteMsg {
            get {
                return ResourceManager.GetString("frmPrices_ConfirmDeleteMsg", resourceCulture);
            }
        }
        
        public static string frmPrices_label1_Text {
            get {
                return ResourceManager.GetString("frmPrices_label1_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_lblGroup_Text {
            get {
                return ResourceManager.GetString("frmPrices_lblGroup_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_lblName_Text {
            get {
                return ResourceManager.GetString("frmPrices_lblName_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_lblPriceCode_Text {
            get {
                return ResourceManager.GetString("frmPrices_lblPriceCode_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_lblPriceGroup_Text {
            get {
                return ResourceManager.GetString("frmPrices_lblPriceGroup_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_lblText_Text {
            get {
                return ResourceManager.GetString("frmPrices_lblText_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_lblTreatments_Text {
            get {
                return ResourceManager.GetString("frmPrices_lblTreatments_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_lblVat_Text {
            get {
                return ResourceManager.GetString("frmPrices_lblVat_Text", resourceCulture);
            }
        }
        
        public static string frmPrices_MissingPriceCodeErrMsg {
            get {
                return ResourceManager.GetString("frmPrices_MissingPriceCodeErrMsg", resourceCulture);
            }
        }
        
        public static string frmPrices_MissingPriceNameErrMsg {
            get {
                return ResourceManager.GetString("frmPrices_MissingPriceNameErrMsg", resourceCulture);
            }
        }
        
        public static string frmPrices_MissingValidSurfacesErrMsg {
            get {
                return ResourceManager.GetString("frmPrices_MissingValidSurfacesErrMsg", resourceCulture);
            }
        }
        
        public static string frmPrices_PriceDeleteReminder {
            get {
                return ResourceManager.GetString("frmPrices_PriceDeleteReminder", resourceCulture);
            }
        }
        
        public static string frmPrices_PriceLinkedErrMsg {
            get {
                return ResourceManager.GetString("frmPrices_PriceLinkedErrMsg", resourceCulture);
            }
        }
        
        public static string frmPrices_pricelistMissingErrMsg {
            get {
                return ResourceManager.GetString("frmPrices_pricelistMissingErrMsg", resourceCulture);
            }
        }
        
        public static string frmPrices_Text {
            get {
                return ResourceManager.GetString("frmPrices_Text", resourceCulture);
            }
        }
        
        public static string frmRadiographicExamType_DicomModality {
            get {
                return ResourceManager.GetString("frmRadiographicExamType_DicomModality", resourceCulture);
            }
        }
        
        public static string frmRadiographicExamType_MissingInformation {
            get {
                return ResourceManager.GetString("frmRadiographicExamType_MissingInformation", resourceCulture);
            }
        }
        
        public static string frmRadiographicExamType_OBR4Field_1 {
            get {
                return ResourceManager.GetString("frmRadiographicExamType_OBR4Field_1", resourceCulture);
            }
        }
        
        public static string frmRadiographicExamType_OBR4Field_2 {
            get {
                return ResourceManager.GetString("frmRadiographicExamType_OBR4Field_2", resourceCulture);
            }
        }
        
        public static string frmRadiographicExamType_Text {
            get {
                return ResourceManager.GetString("frmRadiographicExamType_Text", resourceCulture);
            }
        }
        
        public static string frmRadiographicExamType_Xray {
            get {
                return ResourceManager.GetString("frmRadiographicExamType_Xray", resourceCulture);
            }
        }
        
        public static string frmRadiographicLocation_Code {
            get {
                return ResourceManager.GetString("frmRadiographicLocation_Code", resourceCulture);
            }
        }
        
        public static string frmRadiographicLocation_ConfirmDelete {
            get {
                return ResourceManager.GetString("frmRadiographicLocation_ConfirmDelete", resourceCulture);
            }
        }
        
        public static string frmRadiographicLocation_Description {
            get {
                return ResourceManager.GetString("frmRadiographicLocation_Description", resourceCulture);
            }
        }
        
        public static string frmRadiographicLocation_Modality {
            get {
                return ResourceManager.GetString("frmRadiographicLocation_Modality", resourceCulture);
            }
        }
        
        public static string frmRadiographicLocation_Text {
            get {
                return ResourceManager.GetString("frmRadiographicLocation_Text", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_CannotDeliverMessage {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_CannotDeliverMessage", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_JournalText {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_JournalText", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_lblModality {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_lblModality", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_lblScheduledDate {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_lblScheduledDate", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_lblTime {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_lblTime", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_lblXray {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_lblXray", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_MissingModalitySelection {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_MissingModalitySelection", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_MissingXraySelection {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_MissingXraySelection", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_PatientDataMismatch {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_PatientDataMismatch", resourceCulture);
            }
        }
        
        public static string frmRadiographicRequest_Text {
            get {
                return ResourceManager.GetString("frmRadiographicRequest_Text", resourceCulture);
            }
        }
        
        public static string frmRecordText_GridMacro_Header_Name {
            get {
                return ResourceManager.GetString("frmRecordText_GridMacro_Header_Name", resourceCulture);
            }
        }
        
        public static string frmRecordText_GridMacro_Header_ProductCode {
            get {
                return ResourceManager.GetString("frmRecordText_GridMacro_Header_ProductCode", resourceCulture);
            }
        }
        
        public static string frmRecordText_Information_AddPredfinedTexts {
            get {
                return ResourceManager.GetString("frmRecordText_Information_AddPredfinedTexts", resourceCulture);
            }
        }
        
        public static string frmRecordTextGroupDropdown_FullNameCol {
            get {
                return ResourceManager.GetString("frmRecordTextGroupDropdown_FullNameCol", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_BondingNameHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_BondingNameHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_CementNameHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_CementNameHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_ChangeTreatmentCategory {
            get {
                return ResourceManager.GetString("frmRecordTexts_ChangeTreatmentCategory", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_ClearFiltersPrompt {
            get {
                return ResourceManager.GetString("frmRecordTexts_ClearFiltersPrompt", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_ClearValue {
            get {
                return ResourceManager.GetString("frmRecordTexts_ClearValue", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdCancel_tooltip {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdCancel_tooltip", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdDelete_tooltip {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdDelete_tooltip", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdNew_tooltip {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdNew_tooltip", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdOk_tooltip {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdOk_tooltip", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdPrintPricelist_Text {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdPrintPricelist_Text", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdSave_tooltip {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdSave_tooltip", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdSearch_tooltip {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdSearch_tooltip", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdSupply_Text {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdSupply_Text", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdToolbox_tooltip {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdToolbox_tooltip", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_cmdTreatmentList_Text {
            get {
                return ResourceManager.GetString("frmRecordTexts_cmdTreatmentList_Text", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Amount {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Amount", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_AppbookText {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_AppbookText", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Bonding {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Bonding", resourceCulture);
            }
        }
        
        public static string frmrecordtexts_Col_Cement {
            get {
                return ResourceManager.GetString("frmrecordtexts_Col_Cement", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Color {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Color", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Dentool {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Dentool", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_DiagnosisCode {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_DiagnosisCode", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Duration {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Duration", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Etch {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Etch", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Events {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Events", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Group {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Group", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Header {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Header", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_High {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_High", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Insuranceid {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Insuranceid", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Insuranceid2 {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Insuranceid2", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Insuranceid3 {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Insuranceid3", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Insurancetype {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Insurancetype", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Irrigation {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Irrigation", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Isperhour {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Isperhour", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Liner {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Liner", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Low {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Low", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Material {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Material", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Measurement {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Measurement", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Medium {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Medium", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Own {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Own", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Pricecode {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Pricecode", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Printouttext {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Printouttext", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Printouttext_DiagnosisMode {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Printouttext_DiagnosisMode", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Productid {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Productid", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_RefPrice {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_RefPrice", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_RefPriceSpecialist {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_RefPriceSpecialist", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Surfaces {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Surfaces", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_System {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_System", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Templates {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Templates", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Text {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Text", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_TopFilling {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_TopFilling", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_TreartmentLists {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_TreartmentLists", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Useinscheduler {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Useinscheduler", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Col_Vat {
            get {
                return ResourceManager.GetString("frmRecordTexts_Col_Vat", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_colAmount {
            get {
                return ResourceManager.GetString("frmRecordTexts_colAmount", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_colRate {
            get {
                return ResourceManager.GetString("frmRecordTexts_colRate", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_colRateHigh {
            get {
                return ResourceManager.GetString("frmRecordTexts_colRateHigh", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_colRateHour {
            get {
                return ResourceManager.GetString("frmRecordTexts_colRateHour", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_colRateLow {
            get {
                return ResourceManager.GetString("frmRecordTexts_colRateLow", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_ConnectedToTreatmentList {
            get {
                return ResourceManager.GetString("frmRecordTexts_ConnectedToTreatmentList", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_CopyToNewTreatmentCategory {
            get {
                return ResourceManager.GetString("frmRecordTexts_CopyToNewTreatmentCategory", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_CreateNewPriceCode {
            get {
                return ResourceManager.GetString("frmRecordTexts_CreateNewPriceCode", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_DeleteMacroConnections {
            get {
                return ResourceManager.GetString("frmRecordTexts_DeleteMacroConnections", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_EtchlNameHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_EtchlNameHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_Exported {
            get {
                return ResourceManager.GetString("frmRecordTexts_Exported", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_FK_Delete_Error {
            get {
                return ResourceManager.GetString("frmRecordTexts_FK_Delete_Error", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_four_row_checkbox_Text {
            get {
                return ResourceManager.GetString("frmRecordTexts_four_row_checkbox_Text", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_grpMacro_None {
            get {
                return ResourceManager.GetString("frmRecordTexts_grpMacro_None", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_grpMacro_Selected {
            get {
                return ResourceManager.GetString("frmRecordTexts_grpMacro_Selected", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_InsuranceCodeHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_InsuranceCodeHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_InsuranceDescriptionHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_InsuranceDescriptionHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_InsuranceNameHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_InsuranceNameHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_InsuranceTypeDescriptionHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_InsuranceTypeDescriptionHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_InsuranceTypeHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_InsuranceTypeHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_IrrigationNameHeader {
            get {
                return ResourceManager.GetString("frmRecordTexts_IrrigationNameHeader", resourceCulture);
            }
        }
        
        public static string frmRecordTexts_lblCategory_Text {
            get {
                return ResourceManager.GetString("frmRecordTexts_lblCategory_Text", resourceCulture);
            }
        }
    }
}
