namespace Rallavik.UI.Wpf.Properties {
    public partial class Resources {
        
        public static string frmMessageCentral_MenuItem_SendDialogue {
            get {
                return ResourceManager.GetString("frmMessageCentral_MenuItem_SendDialogue", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_MenuItem_ShowRemittanceResponse {
            get {
                return ResourceManager.GetString("frmMessageCentral_MenuItem_ShowRemittanceResponse", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Message_CancellationSent {
            get {
                return ResourceManager.GetString("frmMessageCentral_Message_CancellationSent", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_MessageBox_ConnectionDoneTitle {
            get {
                return ResourceManager.GetString("frmMessageCentral_MessageBox_ConnectionDoneTitle", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_MessageType_Remittance {
            get {
                return ResourceManager.GetString("frmMessageCentral_MessageType_Remittance", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_MessageType_RemittanceResponse {
            get {
                return ResourceManager.GetString("frmMessageCentral_MessageType_RemittanceResponse", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_MessageType_Timebooking {
            get {
                return ResourceManager.GetString("frmMessageCentral_MessageType_Timebooking", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_MessageType_TimeRequest {
            get {
                return ResourceManager.GetString("frmMessageCentral_MessageType_TimeRequest", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ModifyRemittanceResponse {
            get {
                return ResourceManager.GetString("frmMessageCentral_ModifyRemittanceResponse", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Msg_CreateDialogue {
            get {
                return ResourceManager.GetString("frmMessageCentral_Msg_CreateDialogue", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Msg_OpenNewDialoguQuestion {
            get {
                return ResourceManager.GetString("frmMessageCentral_Msg_OpenNewDialoguQuestion", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_NoSender {
            get {
                return ResourceManager.GetString("frmMessageCentral_NoSender", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Question_RegisterPatient {
            get {
                return ResourceManager.GetString("frmMessageCentral_Question_RegisterPatient", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Question_SamePatient {
            get {
                return ResourceManager.GetString("frmMessageCentral_Question_SamePatient", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Question_SendCancellation {
            get {
                return ResourceManager.GetString("frmMessageCentral_Question_SendCancellation", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Question_SendCancelOnRemittanceResponse {
            get {
                return ResourceManager.GetString("frmMessageCentral_Question_SendCancelOnRemittanceResponse", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Question_UnableToActivetPatientInRemittanceRespons {
            get {
                return ResourceManager.GetString("frmMessageCentral_Question_UnableToActivetPatientInRemittanceRespons", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Question_UpdatePatientSSNFromRemittanceResponse {
            get {
                return ResourceManager.GetString("frmMessageCentral_Question_UpdatePatientSSNFromRemittanceResponse", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ReceivedRemittanceResponse {
            get {
                return ResourceManager.GetString("frmMessageCentral_ReceivedRemittanceResponse", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ReceivedRemittanceResponseModification {
            get {
                return ResourceManager.GetString("frmMessageCentral_ReceivedRemittanceResponseModification", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_RemittanceResponseNotCancel {
            get {
                return ResourceManager.GetString("frmMessageCentral_RemittanceResponseNotCancel", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ScrollViewer_DateRegistered {
            get {
                return ResourceManager.GetString("frmMessageCentral_ScrollViewer_DateRegistered", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ScrollViewer_From {
            get {
                return ResourceManager.GetString("frmMessageCentral_ScrollViewer_From", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ScrollViewer_To {
            get {
                return ResourceManager.GetString("frmMessageCentral_ScrollViewer_To", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Sent {
            get {
                return ResourceManager.GetString("frmMessageCentral_Sent", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Title {
            get {
                return ResourceManager.GetString("frmMessageCentral_Title", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_Title_Cancel {
            get {
                return ResourceManager.GetString("frmMessageCentral_Title_Cancel", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_BookedForTreatment {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_BookedForTreatment", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_MessageAssociation {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_MessageAssociation", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_MessageDate {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_MessageDate", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_MessageRoutingType {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_MessageRoutingType", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_MessageType {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_MessageType", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_PatientName {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_PatientName", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_ReceiverName {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_ReceiverName", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_RemittanceDeadline {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_RemittanceDeadline", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_ResponseCount {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_ResponseCount", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_SenderName {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_SenderName", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_ServReq {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_ServReq", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_ToolTip_Status {
            get {
                return ResourceManager.GetString("frmMessageCentral_ToolTip_Status", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_TreatmentRequest_ToRecord_Text {
            get {
                return ResourceManager.GetString("frmMessageCentral_TreatmentRequest_ToRecord_Text", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_treeGrid_IsSenderInfoOK_HeaderText {
            get {
                return ResourceManager.GetString("frmMessageCentral_treeGrid_IsSenderInfoOK_HeaderText", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_treeGrid_MessageAssociation_HeaderText {
            get {
                return ResourceManager.GetString("frmMessageCentral_treeGrid_MessageAssociation_HeaderText", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_treeGrid_MessageRoutingType_HeaderText {
            get {
                return ResourceManager.GetString("frmMessageCentral_treeGrid_MessageRoutingType_HeaderText", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_UnreadMessages {
            get {
                return ResourceManager.GetString("frmMessageCentral_UnreadMessages", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_WarnMess_CancellRemittance_1 {
            get {
                return ResourceManager.GetString("frmMessageCentral_WarnMess_CancellRemittance_1", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_WarnMess_CancellRemittance_2 {
            get {
                return ResourceManager.GetString("frmMessageCentral_WarnMess_CancellRemittance_2", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_WarnMess_CancellRemittance_3 {
            get {
                return ResourceManager.GetString("frmMessageCentral_WarnMess_CancellRemittance_3", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_WarnMess_CancellRemittance_4 {
            get {
                return ResourceManager.GetString("frmMessageCentral_WarnMess_CancellRemittance_4", resourceCulture);
            }
        }
        
        public static string frmMessageCentral_WarnMess_CancellRemittance_5 {
            get {
                return ResourceManager.GetString("frmMessageCentral_WarnMess_CancellRemittance_5", resourceCulture);
            }
        }
        
        public static string frmMessageCentralCheckEmpBusMessage_Dialogue {
            get {
                return ResourceManager.GetString("frmMessageCentralCheckEmpBusMessage_Dialogue", resourceCulture);
            }
        }
        
        public static string frmMessageCentralCheckEmpBusMessage_Rem {
            get {
                return ResourceManager.GetString("frmMessageCentralCheckEmpBusMessage_Rem", resourceCulture);
            }
        }
        
        public static string frmMessageCentralCheckEmpBusMessage_RemResp {
            get {
                return ResourceManager.GetString("frmMessageCentralCheckEmpBusMessage_RemResp", resourceCulture);
            }
        }
        
        public static string frmMessageCentralContextMenuItemDialogue_Read {
            get {
                return ResourceManager.GetString("frmMessageCentralContextMenuItemDialogue_Read", resourceCulture);
            }
        }
        
        public static string frmMessageCentralDialogueReceived_JournalText {
            get {
                return ResourceManager.GetString("frmMessageCentralDialogueReceived_JournalText", resourceCulture);
            }
        }
        
        public static string frmMessageCentreal_Error_MissingSenderInformation {
            get {
                return ResourceManager.GetString("frmMessageCentreal_Error_MissingSenderInformation", resourceCulture);
            }
        }
        
        public static string frmMessgaeCentralCancelledMessage {
            get {
                return ResourceManager.GetString("frmMessgaeCentralCancelledMessage", resourceCulture);
            }
        }
        
        public static string frmMessgaeCentralNotCancelledMessage {
            get {
                return ResourceManager.GetString("frmMessgaeCentralNotCancelledMessage", resourceCulture);
            }
        }
        
        public static string frmPateintBalanceReport_btnGetData {
            get {
                return ResourceManager.GetString("frmPateintBalanceReport_btnGetData", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_brnClose {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_brnClose", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnAmount_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnAmount_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnCustomerNo_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnCustomerNo_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnFirstaName_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnFirstaName_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnLastName_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnLastName_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnPeriod1_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnPeriod1_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnPeriod2_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnPeriod2_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnPeriod3_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnPeriod3_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnPeriod4_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnPeriod4_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_columnTotal_HeaderText {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_columnTotal_HeaderText", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_FromDate {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_FromDate", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_HeaderSelection_All {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_HeaderSelection_All", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_HeaderSelection_Company {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_HeaderSelection_Company", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_HeaderSelection_Treather {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_HeaderSelection_Treather", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_lblDateFrom {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_lblDateFrom", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_Report_Header1 {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_Report_Header1", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_Report_Header2 {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_Report_Header2", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_Report_Header3 {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_Report_Header3", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_Report_Header4 {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_Report_Header4", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_Selection_all {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_Selection_all", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_Selection_Company {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_Selection_Company", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_Selection_Treather {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_Selection_Treather", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_Title {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_Title", resourceCulture);
            }
        }
        
        public static string frmPatientBalanceReport_ToDate {
            get {
                return ResourceManager.GetString("frmPatientBalanceReport_ToDate", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_Categories {
            get {
                return ResourceManager.GetString("frmPatientCategory_Categories", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_ChoosenCategories {
            get {
                return ResourceManager.GetString("frmPatientCategory_ChoosenCategories", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_Connect {
            get {
                return ResourceManager.GetString("frmPatientCategory_Connect", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_DeleteCategory {
            get {
                return ResourceManager.GetString("frmPatientCategory_DeleteCategory", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_DeleteGroup {
            get {
                return ResourceManager.GetString("frmPatientCategory_DeleteGroup", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_Disconnect {
            get {
                return ResourceManager.GetString("frmPatientCategory_Disconnect", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_GroupAll {
            get {
                return ResourceManager.GetString("frmPatientCategory_GroupAll", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_Groups {
            get {
                return ResourceManager.GetString("frmPatientCategory_Groups", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_mnuConnect {
            get {
                return ResourceManager.GetString("frmPatientCategory_mnuConnect", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_mnuCreate {
            get {
                return ResourceManager.GetString("frmPatientCategory_mnuCreate", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_mnuDelete {
            get {
                return ResourceManager.GetString("frmPatientCategory_mnuDelete", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_mnuDisconnect {
            get {
                return ResourceManager.GetString("frmPatientCategory_mnuDisconnect", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_mnuRename {
            get {
                return ResourceManager.GetString("frmPatientCategory_mnuRename", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_NoGroup {
            get {
                return ResourceManager.GetString("frmPatientCategory_NoGroup", resourceCulture);
            }
        }
        
        public static string frmPatientCategory_Title {
            get {
                return ResourceManager.GetString("frmPatientCategory_Title", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_cmdGetData {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_cmdGetData", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_colBusiness {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_colBusiness", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_colCategory {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_colCategory", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_colGroup {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_colGroup", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_colTotal {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_colTotal", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_lblGroup {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_lblGroup", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_lblYear {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_lblYear", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_NewCategory {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_NewCategory", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_OldCategory {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_OldCategory", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_radioAll {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_radioAll", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_radioBusiness {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_radioBusiness", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_Title {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_Title", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_TotalCategory {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_TotalCategory", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_TotalDatabase {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_TotalDatabase", resourceCulture);
            }
        }
        
        public static string frmPatientCategoryStatistics_TotalGroup {
            get {
                return ResourceManager.GetString("frmPatientCategoryStatistics_TotalGroup", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_Active {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_Active", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ActorGroups {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ActorGroups", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_CatchmentareaEndOfYearAsString {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_CatchmentareaEndOfYearAsString", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_CustomerNo {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_CustomerNo", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_DisplayedName {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_DisplayedName", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_DisplayedPersonalNo {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_DisplayedPersonalNo", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ExaminedDatesListed {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ExaminedDatesListed", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ExaminedDatesNotListed {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ExaminedDatesNotListed", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ListedEndDate {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ListedEndDate", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ListedStartDate {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ListedStartDate", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_MandatoryAge {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_MandatoryAge", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_NextBookingDate {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_NextBookingDate", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_NotListedCode {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_NotListedCode", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_RecallDates {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_RecallDates", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_RegDeceased {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_RegDeceased", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_RegMoved {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_RegMoved", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_RegQuitted {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_RegQuitted", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_Active {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_Active", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_ActorGroups {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_ActorGroups", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_CatchmentareaEndOfYearAsString {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_CatchmentareaEndOfYearAsString", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_CustomerNo {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_CustomerNo", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_DisplayedName {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_DisplayedName", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_DisplayedPersonalNo {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_DisplayedPersonalNo", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_ExaminedDatesListed {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_ExaminedDatesListed", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_ExaminedDatesNotListed {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_ExaminedDatesNotListed", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_ListedEndDate {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_ListedEndDate", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_ListedStartDate {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_ListedStartDate", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_MandatoryAge {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_MandatoryAge", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_NextBookingDate {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_NextBookingDate", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_NotListedCode {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_NotListedCode", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_RecallDates {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_RecallDates", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_RegDeceased {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_RegDeceased", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_RegMoved {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_RegMoved", resourceCulture);
            }
        }
        
        public static string frmPediatricsStatistics_Column_ToolTip_RegQuitted {
            get {
                return ResourceManager.GetString("frmPediatricsStatistics_Column_ToolTip_RegQuitted", resourceCulture);
            }
        }
        
        public static string frmPreAssessmentSTB_Button_Close {
            get {
                return ResourceManager.GetString("frmPreAssessmentSTB_Button_Close", resourceCulture);
            }
        }
        
        public static string frmPreAssessmentSTB_Button_Send {
            get {
                return ResourceManager.GetString("frmPreAssessmentSTB_Button_Send", resourceCulture);
            }
        }
        
        public static string frmPreAssessmentSTB_CheckBox_Result {
            get {
                return ResourceManager.GetString("frmPreAssessmentSTB_CheckBox_Result", resourceCulture);
            }
        }
        
        public static string frmPreAssessmentSTB_CheckBox_Sent {
            get {
                return ResourceManager.GetString("frmPreAssessmentSTB_CheckBox_Sent", resourceCulture);
            }
        }
        
        public static string frmPreAssessmentSTB_GroupBox_FKStatus {
            get {
                return ResourceManager.GetString("frmPreAssessmentSTB_GroupBox_FKStatus", resourceCulture);
            }
        }
        
        public static string frmPreAssessmentSTB_GroupBox_Patient {
            get {
                return ResourceManager.GetString("frmPreAssessmentSTB_GroupBox_Patient", resourceCulture);
            }
        }
        
        public static string frmPreAssessmentSTB_Label_PatientGroup {
            get {
                return ResourceManager.GetString("frmPreAssessmentSTB_Label_PatientGroup", resourceCulture);
            }
        }
        
        public static string frmPreAssessmentSTB_Title {
            get {
                return ResourceManager.GetString("frmPreAssessmentSTB_Title", resourceCulture);
            }
        }
        
        public static string frmRemittance_btnAddressBook {
            get {
                return ResourceManager.GetString("frmRemittance_btnAddressBook", resourceCulture);
            }
        }
        
        public static string frmRemittance_btnCancel {
            get {
                return ResourceManager.GetString("frmRemittance_btnCancel", resourceCulture);
            }
        }
        
        public static string frmRemittance_btnOk_OK {
            get {
                return ResourceManager.GetString("frmRemittance_btnOk_OK", resourceCulture);
            }
        }
        
        public static string frmRemittance_btnOk_Send {
            get {
                return ResourceManager.GetString("frmRemittance_btnOk_Send", resourceCulture);
            }
        }
        
        public static string frmRemittance_btnPrint {
            get {
                return ResourceManager.GetString("frmRemittance_btnPrint", resourceCulture);
            }
        }
        
        public static string frmRemittance_btnSave {
            get {
                return ResourceManager.GetString("frmRemittance_btnSave", resourceCulture);
            }
        }
        
        public static string frmRemittance_ConfirmCancel {
            get {
                return ResourceManager.GetString("frmRemittance_ConfirmCancel", resourceCulture);
            }
        }
        
        public static string frmRemittance_ConfirmCancel_Header {
            get {
                return ResourceManager.GetString("frmRemittance_ConfirmCancel_Header", resourceCulture);
            }
        }
        
        public static string frmRemittance_Error_CurrentProblemsEmpty {
            get {
                return ResourceManager.GetString("frmRemittance_Error_CurrentProblemsEmpty", resourceCulture);
            }
        }
        
        public static string frmRemittance_Error_WishedTreatmentEmpty {
            get {
                return ResourceManager.GetString("frmRemittance_Error_WishedTreatmentEmpty", resourceCulture);
            }
        }
    }
}
