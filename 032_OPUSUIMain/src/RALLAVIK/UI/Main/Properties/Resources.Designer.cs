namespace RALLAVIK.UI.Main.Properties {
    public partial class Resources {
        
        public static string frmMacro_ErrMsg_NameCannotBeEmpty {
            get {
                return ResourceManager.GetString("frmMacro_ErrMsg_NameCannotBeEmpty", resourceCulture);
            }
        }
        
        public static string frmMacro_Errmsg_NoTreatmentList {
            get {
                return ResourceManager.GetString("frmMacro_Errmsg_NoTreatmentList", resourceCulture);
            }
        }
        
        public static string frmMacro_Error_DuplicateItems {
            get {
                return ResourceManager.GetString("frmMacro_Error_DuplicateItems", resourceCulture);
            }
        }
        
        public static string frmMacro_ErrorSaving {
            get {
                return ResourceManager.GetString("frmMacro_ErrorSaving", resourceCulture);
            }
        }
        
        public static string frmMacro_Form_Text {
            get {
                return ResourceManager.GetString("frmMacro_Form_Text", resourceCulture);
            }
        }
        
        public static string frmMacro_gridTreatmentLists_Column_Group {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatmentLists_Column_Group", resourceCulture);
            }
        }
        
        public static string frmMacro_gridTreatmentLists_Column_ListName {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatmentLists_Column_ListName", resourceCulture);
            }
        }
        
        public static string frmMacro_gridTreatmentLists_Column_Priority {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatmentLists_Column_Priority", resourceCulture);
            }
        }
        
        public static string frmMacro_gridTreatments_Column_Name {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatments_Column_Name", resourceCulture);
            }
        }
        
        public static string frmMacro_gridTreatments_Column_ProductCode {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatments_Column_ProductCode", resourceCulture);
            }
        }
        
        public static string frmMacro_Header_Text {
            get {
                return ResourceManager.GetString("frmMacro_Header_Text", resourceCulture);
            }
        }
        
        public static string frmMacro_HeaderGroup_CreatedBy {
            get {
                return ResourceManager.GetString("frmMacro_HeaderGroup_CreatedBy", resourceCulture);
            }
        }
        
        public static string frmMacro_HeaderGroup_Date {
            get {
                return ResourceManager.GetString("frmMacro_HeaderGroup_Date", resourceCulture);
            }
        }
        
        public static string frmMacro_HeaderGroup_Name {
            get {
                return ResourceManager.GetString("frmMacro_HeaderGroup_Name", resourceCulture);
            }
        }
        
        public static string frmMacro_Information_AddToTreatmentGroup {
            get {
                return ResourceManager.GetString("frmMacro_Information_AddToTreatmentGroup", resourceCulture);
            }
        }
        
        public static string frmMacro_MacroGroup_MacroUsedInTreatmentGroup {
            get {
                return ResourceManager.GetString("frmMacro_MacroGroup_MacroUsedInTreatmentGroup", resourceCulture);
            }
        }
        
        public static string frmMacro_MacroGroup_TreatmentsInGroup {
            get {
                return ResourceManager.GetString("frmMacro_MacroGroup_TreatmentsInGroup", resourceCulture);
            }
        }
        
        public static string frmMacro_PermissionDenied {
            get {
                return ResourceManager.GetString("frmMacro_PermissionDenied", resourceCulture);
            }
        }
        
        public static string frmMacro_Question_DeleteMacro {
            get {
                return ResourceManager.GetString("frmMacro_Question_DeleteMacro", resourceCulture);
            }
        }
        
        public static string frmMacro_Question_SelectMacroToDelete {
            get {
                return ResourceManager.GetString("frmMacro_Question_SelectMacroToDelete", resourceCulture);
            }
        }
        
        public static string frmMacro_ToolTips_Delete {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_Delete", resourceCulture);
            }
        }
        
        public static string frmMacro_ToolTips_MacroTreatmentListMinus {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_MacroTreatmentListMinus", resourceCulture);
            }
        }
        
        public static string frmMacro_ToolTips_MacroTreatmentListPlus {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_MacroTreatmentListPlus", resourceCulture);
            }
        }
        
        public static string frmMacro_ToolTips_New {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_New", resourceCulture);
            }
        }
        
        public static string frmMacro_ToolTips_Save {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_Save", resourceCulture);
            }
        }
        
        public static string frmMacro_ToolTips_TreatmentsInMacroMinus {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_TreatmentsInMacroMinus", resourceCulture);
            }
        }
        
        public static string frmMacro_ToolTips_TreatmentsInMacroPlus {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_TreatmentsInMacroPlus", resourceCulture);
            }
        }
        
        public static string frmMainActor_resInvalidCheckDigit {
            get {
                return ResourceManager.GetString("frmMainActor_resInvalidCheckDigit", resourceCulture);
            }
        }
        
        public static string frmMainActor_resInvalidDateInSocialSecurityNumber {
            get {
                return ResourceManager.GetString("frmMainActor_resInvalidDateInSocialSecurityNumber", resourceCulture);
            }
        }
        
        public static string frmMainActor_resInvalidPostalCode {
            get {
                return ResourceManager.GetString("frmMainActor_resInvalidPostalCode", resourceCulture);
            }
        }
        
        public static string frmMainActor_resInvalidReserveNumber {
            get {
                return ResourceManager.GetString("frmMainActor_resInvalidReserveNumber", resourceCulture);
            }
        }
        
        public static string frmMainActor_resInvalidSocialSecurityNumber {
            get {
                return ResourceManager.GetString("frmMainActor_resInvalidSocialSecurityNumber", resourceCulture);
            }
        }
        
        public static string frmMainActorBase_chkAddressDiffer_Text {
            get {
                return ResourceManager.GetString("frmMainActorBase_chkAddressDiffer_Text", resourceCulture);
            }
        }
        
        public static string frmMainActorBase_grbStatus_Text {
            get {
                return ResourceManager.GetString("frmMainActorBase_grbStatus_Text", resourceCulture);
            }
        }
        
        public static string frmMainActorBase_lblMunicipality_Text {
            get {
                return ResourceManager.GetString("frmMainActorBase_lblMunicipality_Text", resourceCulture);
            }
        }
        
        public static string frmMaterial_Col_Code {
            get {
                return ResourceManager.GetString("frmMaterial_Col_Code", resourceCulture);
            }
        }
        
        public static string frmMaterial_Col_Name {
            get {
                return ResourceManager.GetString("frmMaterial_Col_Name", resourceCulture);
            }
        }
        
        public static string frmMaterial_Col_Printout {
            get {
                return ResourceManager.GetString("frmMaterial_Col_Printout", resourceCulture);
            }
        }
        
        public static string frmMaterial_Col_Treatment {
            get {
                return ResourceManager.GetString("frmMaterial_Col_Treatment", resourceCulture);
            }
        }
        
        public static string frmMaterial_ConfirmDelete {
            get {
                return ResourceManager.GetString("frmMaterial_ConfirmDelete", resourceCulture);
            }
        }
        
        public static string frmMaterial_ResetMaterialLinkedTreatment {
            get {
                return ResourceManager.GetString("frmMaterial_ResetMaterialLinkedTreatment", resourceCulture);
            }
        }
        
        public static string frmMaterial_SqlException_Message {
            get {
                return ResourceManager.GetString("frmMaterial_SqlException_Message", resourceCulture);
            }
        }
        
        public static string frmMaterial_Tab_Bonding {
            get {
                return ResourceManager.GetString("frmMaterial_Tab_Bonding", resourceCulture);
            }
        }
        
        public static string frmMaterial_Tab_Etch {
            get {
                return ResourceManager.GetString("frmMaterial_Tab_Etch", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text {
            get {
                return ResourceManager.GetString("frmMaterial_Text", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text_AddBonding {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddBonding", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text_AddCement {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddCement", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text_AddEtch {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddEtch", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text_AddIrrigation {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddIrrigation", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text_AddLiner {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddLiner", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text_AddMaterial {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddMaterial", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text_AddSystem {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddSystem", resourceCulture);
            }
        }
        
        public static string frmMaterial_Text_AddTopFilling {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddTopFilling", resourceCulture);
            }
        }
        
        public static string frmMaterial_TreatmentGroup {
            get {
                return ResourceManager.GetString("frmMaterial_TreatmentGroup", resourceCulture);
            }
        }
        
        public static string frmMaterialArticleIDHeader {
            get {
                return ResourceManager.GetString("frmMaterialArticleIDHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialArticleNameHeader {
            get {
                return ResourceManager.GetString("frmMaterialArticleNameHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialArticleNumberHeader {
            get {
                return ResourceManager.GetString("frmMaterialArticleNumberHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialBatchIDHeader {
            get {
                return ResourceManager.GetString("frmMaterialBatchIDHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialExpireDateHeader {
            get {
                return ResourceManager.GetString("frmMaterialExpireDateHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialGroupsHeader {
            get {
                return ResourceManager.GetString("frmMaterialGroupsHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialInUseHeader {
            get {
                return ResourceManager.GetString("frmMaterialInUseHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialManufacturerHeader {
            get {
                return ResourceManager.GetString("frmMaterialManufacturerHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialManufacturingDateHeader {
            get {
                return ResourceManager.GetString("frmMaterialManufacturingDateHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialRallavikRegDateHeader {
            get {
                return ResourceManager.GetString("frmMaterialRallavikRegDateHeader", resourceCulture);
            }
        }
        
        public static string frmMaterialPrintOutText {
            get {
                return ResourceManager.GetString("frmMaterialPrintOutText", resourceCulture);
            }
        }
        
        public static string frmMaterials_Tab_Cement {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_Cement", resourceCulture);
            }
        }
        
        public static string frmMaterials_Tab_Irrigation {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_Irrigation", resourceCulture);
            }
        }
        
        public static string frmMaterials_Tab_Liner {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_Liner", resourceCulture);
            }
        }
        
        public static string frmMaterials_Tab_Material {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_Material", resourceCulture);
            }
        }
        
        public static string frmMaterials_Tab_System {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_System", resourceCulture);
            }
        }
        
        public static string frmMaterials_Tab_TopFilling {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_TopFilling", resourceCulture);
            }
        }
        
        public static string frmMessageBox_Cancel {
            get {
                return ResourceManager.GetString("frmMessageBox_Cancel", resourceCulture);
            }
        }
        
        public static string frmMessageBox_Diagnose {
            get {
                return ResourceManager.GetString("frmMessageBox_Diagnose", resourceCulture);
            }
        }
        
        public static string frmMessageBox_OK {
            get {
                return ResourceManager.GetString("frmMessageBox_OK", resourceCulture);
            }
        }
        
        public static string frmMessageBox_Treatment {
            get {
                return ResourceManager.GetString("frmMessageBox_Treatment", resourceCulture);
            }
        }
        
        public static string frmNewPivotReport_btnCreate {
            get {
                return ResourceManager.GetString("frmNewPivotReport_btnCreate", resourceCulture);
            }
        }
        
        public static string frmNewPivotReport_ErrMsg1 {
            get {
                return ResourceManager.GetString("frmNewPivotReport_ErrMsg1", resourceCulture);
            }
        }
        
        public static string frmNewPivotReport_groupBox2 {
            get {
                return ResourceManager.GetString("frmNewPivotReport_groupBox2", resourceCulture);
            }
        }
        
        public static string frmNewPivotReport_lblName {
            get {
                return ResourceManager.GetString("frmNewPivotReport_lblName", resourceCulture);
            }
        }
        
        public static string frmNewPivotReport_Text {
            get {
                return ResourceManager.GetString("frmNewPivotReport_Text", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_ChkOpenPrices_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_ChkOpenPrices_Text", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_grpGeneral_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_grpGeneral_Text", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_grpSources_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_grpSources_Text", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_lblIncrease_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_lblIncrease_Text", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_lblName_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_lblName_Text", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_lblSourceList_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_lblSourceList_Text", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_lblStartDate_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_lblStartDate_Text", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_NameError {
            get {
                return ResourceManager.GetString("frmNewPriceList_NameError", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_PercentMustBeNumberError {
            get {
                return ResourceManager.GetString("frmNewPriceList_PercentMustBeNumberError", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_PercentOutOfRange {
            get {
                return ResourceManager.GetString("frmNewPriceList_PercentOutOfRange", resourceCulture);
            }
        }
        
        public static string frmNewPriceList_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_Text", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportErrors_Date {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportErrors_Date", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportErrors_Description {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportErrors_Description", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportErrors_ErrorText {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportErrors_ErrorText", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportErrors_Text {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportErrors_Text", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Add {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Add", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Age {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Age", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_AutoDeleteGuardians {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_AutoDeleteGuardians", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_AutomaticImport {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_AutomaticImport", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_btnClearErrors {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_btnClearErrors", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_btnStopSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_btnStopSync", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_btnStopSyncInfo {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_btnStopSyncInfo", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_btnViewErrors {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_btnViewErrors", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_CheckSettingsExternalServiceSSB {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_CheckSettingsExternalServiceSSB", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Close {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Close", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_cmdClearSettings {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_cmdClearSettings", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Company {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Company", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_DeleteMunicipalityCode {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_DeleteMunicipalityCode", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Employee {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Employee", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_EnableFullSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_EnableFullSync", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_EnableFullSync_ToolTip {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_EnableFullSync_ToolTip", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Filter {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Filter", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Friday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Friday", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_grpAgeGroup {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_grpAgeGroup", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_grpInfo {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_grpInfo", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Header {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Header", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_InactiveEmployeeFound {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_InactiveEmployeeFound", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_IncorrectAgeSelection {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_IncorrectAgeSelection", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_InvalidAnnouncementAreas {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_InvalidAnnouncementAreas", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_LastName {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_LastName", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_lblFullSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_lblFullSync", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_lblServiceEnd {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_lblServiceEnd", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_lblServiceStart {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_lblServiceStart", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_lblTo {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_lblTo", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_MandatoryField {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_MandatoryField", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_ManualFullSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_ManualFullSync", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Monday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Monday", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_msgAgeBetween3and99 {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_msgAgeBetween3and99", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_msgAgeInNumericOrder {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_msgAgeInNumericOrder", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_msgAlreadyRegisteredAtAnotherClinic {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_msgAlreadyRegisteredAtAnotherClinic", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_msgBiggerLetterInToThanFrom {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_msgBiggerLetterInToThanFrom", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_msgEnterAge {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_msgEnterAge", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_msgEnterLastNameStartCharacters {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_msgEnterLastNameStartCharacters", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_msgEnterOnlyLetters {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_msgEnterOnlyLetters", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_msgEnterOnlyNumbers {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_msgEnterOnlyNumbers", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_MunicpalityDistrict {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_MunicpalityDistrict", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_NewPatient {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_NewPatient", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_NewPatient_ToolTip {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_NewPatient_ToolTip", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_optAge {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_optAge", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_optAll {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_optAll", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_QuestionManualFullSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_QuestionManualFullSync", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_RemoveAllAreasQuestion {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_RemoveAllAreasQuestion", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Saturday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Saturday", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Save {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Save", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_SaveSettings {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_SaveSettings", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_StartTime {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_StartTime", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Sunday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Sunday", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_SyncError {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_SyncError", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_SyncInProgress {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_SyncInProgress", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Thursday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Thursday", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Tuesday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Tuesday", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Update {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Update", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_UpdateInfo {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_UpdateInfo", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXImportSettings_Wednesday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Wednesday", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXMunicipalityCodes_ChangekretsNo {
            get {
                return ResourceManager.GetString("frmPRIVILIXMunicipalityCodes_ChangekretsNo", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXMunicipalityCodes_Header {
            get {
                return ResourceManager.GetString("frmPRIVILIXMunicipalityCodes_Header", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXMunicipalityCodes_MoveMunicipality {
            get {
                return ResourceManager.GetString("frmPRIVILIXMunicipalityCodes_MoveMunicipality", resourceCulture);
            }
        }
        
        public static string frmPRIVILIXMunicipalityCodes_SelectProvider {
            get {
                return ResourceManager.GetString("frmPRIVILIXMunicipalityCodes_SelectProvider", resourceCulture);
            }
        }
        
        public static string frmNSB_ErrMsg_DateNotValid {
            get {
                return ResourceManager.GetString("frmNSB_ErrMsg_DateNotValid", resourceCulture);
            }
        }
        
        public static string frmNSB_label10_Text {
            get {
                return ResourceManager.GetString("frmNSB_label10_Text", resourceCulture);
            }
        }
        
        public static string frmNSB_label5_Text {
            get {
                return ResourceManager.GetString("frmNSB_label5_Text", resourceCulture);
            }
        }
        
        public static string frmNSB_label8_Text {
            get {
                return ResourceManager.GetString("frmNSB_label8_Text", resourceCulture);
            }
        }
        
        public static string frmNSB_NSBOpt0_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt0_Text", resourceCulture);
            }
        }
        
        public static string frmNSB_NSBOpt1_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt1_Text", resourceCulture);
            }
        }
        
        public static string frmNSB_NSBOpt2_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt2_Text", resourceCulture);
            }
        }
        
        public static string frmNSB_NSBOpt3_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt3_Text", resourceCulture);
            }
        }
        
        public static string frmNSB_NSBOpt4_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt4_Text", resourceCulture);
            }
        }
        
        public static string frmNSB_Text {
            get {
                return ResourceManager.GetString("frmNSB_Text", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_button1_Text {
            get {
                return ResourceManager.GetString("frmOfficeSettings_button1_Text", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_cmdEditComputer {
            get {
                return ResourceManager.GetString("frmOfficeSettings_cmdEditComputer", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_cmdEditOffice {
            get {
                return ResourceManager.GetString("frmOfficeSettings_cmdEditOffice", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_cmdEditRoom {
            get {
                return ResourceManager.GetString("frmOfficeSettings_cmdEditRoom", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_cmdNew {
            get {
                return ResourceManager.GetString("frmOfficeSettings_cmdNew", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_cmdNewComputer {
            get {
                return ResourceManager.GetString("frmOfficeSettings_cmdNewComputer", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_cmdNewOffice {
            get {
                return ResourceManager.GetString("frmOfficeSettings_cmdNewOffice", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_cmdNewRoom {
            get {
                return ResourceManager.GetString("frmOfficeSettings_cmdNewRoom", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_ShowInactiveComputers {
            get {
                return ResourceManager.GetString("frmOfficeSettings_ShowInactiveComputers", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_Text {
            get {
                return ResourceManager.GetString("frmOfficeSettings_Text", resourceCulture);
            }
        }
        
        public static string frmOfficeSettings_treeViewOffices {
            get {
                return ResourceManager.GetString("frmOfficeSettings_treeViewOffices", resourceCulture);
            }
        }
        
        public static string frmOrganization_lblEnterpriseName_Text {
            get {
                return ResourceManager.GetString("frmOrganization_lblEnterpriseName_Text", resourceCulture);
            }
        }
        
        public static string frmPatient_AG_Reason_Fremtidsfullmakt {
            get {
                return ResourceManager.GetString("frmPatient_AG_Reason_Fremtidsfullmakt", resourceCulture);
            }
        }
        
        public static string frmPatient_AG_Reason_Vergemaal {
            get {
                return ResourceManager.GetString("frmPatient_AG_Reason_Vergemaal", resourceCulture);
            }
        }
    }
}
