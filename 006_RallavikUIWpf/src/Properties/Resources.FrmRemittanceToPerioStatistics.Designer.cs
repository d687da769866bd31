namespace Rallavik.UI.Wpf.Properties {
    public partial class Resources {

        public static string frmRemittance_GrpBoxPatientInformation {
            get {
                return ResourceManager.GetString("frmRemittance_GrpBoxPatientInformation", resourceCulture);
            }
        }
        
        public static string frmRemittance_GrpBoxRemittance {
            get {
                return ResourceManager.GetString("frmRemittance_GrpBoxRemittance", resourceCulture);
            }
        }
        
        public static string frmRemittance_lblFamily_FreeText {
            get {
                return ResourceManager.GetString("frmRemittance_lblFamily_FreeText", resourceCulture);
            }
        }
        
        public static string frmRemittance_Question_MissingLinkSettings {
            get {
                return ResourceManager.GetString("frmRemittance_Question_MissingLinkSettings", resourceCulture);
            }
        }
        
        public static string frmRemittance_Question_NoMedications {
            get {
                return ResourceManager.GetString("frmRemittance_Question_NoMedications", resourceCulture);
            }
        }
        
        public static string frmRemittance_Question_NoMedications_Save {
            get {
                return ResourceManager.GetString("frmRemittance_Question_NoMedications_Save", resourceCulture);
            }
        }
        
        public static string frmRemittance_Question_SaveWithoutMandatoryFields {
            get {
                return ResourceManager.GetString("frmRemittance_Question_SaveWithoutMandatoryFields", resourceCulture);
            }
        }
        
        public static string frmRemittance_SaveToJournal {
            get {
                return ResourceManager.GetString("frmRemittance_SaveToJournal", resourceCulture);
            }
        }
        
        public static string frmRemittance_tbControl_AllInformation {
            get {
                return ResourceManager.GetString("frmRemittance_tbControl_AllInformation", resourceCulture);
            }
        }
        
        public static string frmRemittance_tbControl_MainInformation {
            get {
                return ResourceManager.GetString("frmRemittance_tbControl_MainInformation", resourceCulture);
            }
        }
        
        public static string frmRemittance_Title {
            get {
                return ResourceManager.GetString("frmRemittance_Title", resourceCulture);
            }
        }
        
        public static string frmRemittance_ValMess {
            get {
                return ResourceManager.GetString("frmRemittance_ValMess", resourceCulture);
            }
        }
        
        public static string frmRemittance_ValMessDiagnosis {
            get {
                return ResourceManager.GetString("frmRemittance_ValMessDiagnosis", resourceCulture);
            }
        }
        
        public static string frmRemittance_ValMessReciever {
            get {
                return ResourceManager.GetString("frmRemittance_ValMessReciever", resourceCulture);
            }
        }
        
        public static string frmRemittance_ValMessRegTreat {
            get {
                return ResourceManager.GetString("frmRemittance_ValMessRegTreat", resourceCulture);
            }
        }
        
        public static string frmRemittanceConnection_Business {
            get {
                return ResourceManager.GetString("frmRemittanceConnection_Business", resourceCulture);
            }
        }
        
        public static string frmRemittanceConnection_ConnectTo {
            get {
                return ResourceManager.GetString("frmRemittanceConnection_ConnectTo", resourceCulture);
            }
        }
        
        public static string frmRemittanceConnection_MoreThanOneActiveService {
            get {
                return ResourceManager.GetString("frmRemittanceConnection_MoreThanOneActiveService", resourceCulture);
            }
        }
        
        public static string frmRemittanceConnection_NoActiveService {
            get {
                return ResourceManager.GetString("frmRemittanceConnection_NoActiveService", resourceCulture);
            }
        }
        
        public static string frmRemittanceConnection_Organization {
            get {
                return ResourceManager.GetString("frmRemittanceConnection_Organization", resourceCulture);
            }
        }
        
        public static string frmRemittanceConnection_Provider {
            get {
                return ResourceManager.GetString("frmRemittanceConnection_Provider", resourceCulture);
            }
        }
        
        public static string frmRemittanceConnection_Service {
            get {
                return ResourceManager.GetString("frmRemittanceConnection_Service", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponce_Title {
            get {
                return ResourceManager.GetString("frmRemittanceResponce_Title", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Error_NoRemittanceRegistered {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Error_NoRemittanceRegistered", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Error_NotReceivedElectronic {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Error_NotReceivedElectronic", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Error_RemittanceResponseNotSent {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Error_RemittanceResponseNotSent", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Info_RemittanceResponseCancelSent {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Info_RemittanceResponseCancelSent", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Info_RemittanceResponseSent {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Info_RemittanceResponseSent", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Info_WishToCancel {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Info_WishToCancel", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Question_MissingTreatmentsAndDiagnosis {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Question_MissingTreatmentsAndDiagnosis", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Question_SetTreatmentComplete {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Question_SetTreatmentComplete", resourceCulture);
            }
        }
        
        public static string frmRemittanceResponse_Title_Cancel {
            get {
                return ResourceManager.GetString("frmRemittanceResponse_Title_Cancel", resourceCulture);
            }
        }
        
        public static string frmRemittanceSender_ConnectTo {
            get {
                return ResourceManager.GetString("frmRemittanceSender_ConnectTo", resourceCulture);
            }
        }
        
        public static string frmRemittanceSender_Description {
            get {
                return ResourceManager.GetString("frmRemittanceSender_Description", resourceCulture);
            }
        }
        
        public static string frmRemittanceSender_Service {
            get {
                return ResourceManager.GetString("frmRemittanceSender_Service", resourceCulture);
            }
        }
        
        public static string frmRemittanceSender_WarningSelectService {
            get {
                return ResourceManager.GetString("frmRemittanceSender_WarningSelectService", resourceCulture);
            }
        }
        
        public static string frmRemittanceUpdateReciever_Her_ID {
            get {
                return ResourceManager.GetString("frmRemittanceUpdateReciever_Her_ID", resourceCulture);
            }
        }
        
        public static string frmRemittanceUpdateReciever_Local {
            get {
                return ResourceManager.GetString("frmRemittanceUpdateReciever_Local", resourceCulture);
            }
        }
        
        public static string frmRemittanceUpdateReciever_Local_ID {
            get {
                return ResourceManager.GetString("frmRemittanceUpdateReciever_Local_ID", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkAfter_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkAfter_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkBefore_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkBefore_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkFriday_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkFriday_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkMonday_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkMonday_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkOnlyPreblocked_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkOnlyPreblocked_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkSaturday_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkSaturday_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkSunday_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkSunday_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkThursday_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkThursday_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkTuesday_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkTuesday_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_chkWednesday_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_chkWednesday_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_cmdSearch_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_cmdSearch_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_cmdSearch_Content_Alternative {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_cmdSearch_Content_Alternative", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_FirstTime {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_FirstTime", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_BusinessName_HeaderText {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_BusinessName_HeaderText", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_Duration_HeaderText {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_Duration_HeaderText", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_EmployeeName_HeaderText {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_EmployeeName_HeaderText", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_ResourceName_HeaderText {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_ResourceName_HeaderText", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_Start_HeaderText {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_Start_HeaderText", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_StartDate_HeaderText {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_StartDate_HeaderText", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_grpBooking_Header {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_grpBooking_Header", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_grpBus_Header {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_grpBus_Header", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_grpDaysTimes_Header {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_grpDaysTimes_Header", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_grpEmp_Header {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_grpEmp_Header", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_grpEmpBus_Header {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_grpEmpBus_Header", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_LastTime {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_LastTime", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblBookingCategory_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblBookingCategory_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblBookingModel_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblBookingModel_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblDuration_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblDuration_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblFrom_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblFrom_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblPride_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblPride_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblResult_Content_CanNotShowCanNotMove {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblResult_Content_CanNotShowCanNotMove", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblResult_Content_CanNotShowTimeDoubleclick {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblResult_Content_CanNotShowTimeDoubleclick", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblResult_Content_DoubleclickToBook {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblResult_Content_DoubleclickToBook", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_lblTo_Content {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_lblTo_Content", resourceCulture);
            }
        }
        
        public static string frmSearchFreeWorkPeriods_Title {
            get {
                return ResourceManager.GetString("frmSearchFreeWorkPeriods_Title", resourceCulture);
            }
        }
        
        public static string frmSelectHomeAndSection_btnCancel {
            get {
                return ResourceManager.GetString("frmSelectHomeAndSection_btnCancel", resourceCulture);
            }
        }
        
        public static string frmSelectHomeAndSection_btnOk {
            get {
                return ResourceManager.GetString("frmSelectHomeAndSection_btnOk", resourceCulture);
            }
        }
        
        public static string frmSelectHomeAndSection_lblCounty {
            get {
                return ResourceManager.GetString("frmSelectHomeAndSection_lblCounty", resourceCulture);
            }
        }
        
        public static string frmSelectHomeAndSection_lblHome {
            get {
                return ResourceManager.GetString("frmSelectHomeAndSection_lblHome", resourceCulture);
            }
        }
        
        public static string frmSelectHomeAndSection_lblLocal {
            get {
                return ResourceManager.GetString("frmSelectHomeAndSection_lblLocal", resourceCulture);
            }
        }
        
        public static string frmSelectHomeAndSection_lblSection {
            get {
                return ResourceManager.GetString("frmSelectHomeAndSection_lblSection", resourceCulture);
            }
        }
        
        public static string frmSelectHomeAndSection_Title {
            get {
                return ResourceManager.GetString("frmSelectHomeAndSection_Title", resourceCulture);
            }
        }
        
        public static string frmTreatmentRequest_btnCancel {
            get {
                return ResourceManager.GetString("frmTreatmentRequest_btnCancel", resourceCulture);
            }
        }
        
        public static string frmTreatmentRequest_btnRegister {
            get {
                return ResourceManager.GetString("frmTreatmentRequest_btnRegister", resourceCulture);
            }
        }
        
        public static string frmTreatmentRequest_Message_AlreadyRegistered {
            get {
                return ResourceManager.GetString("frmTreatmentRequest_Message_AlreadyRegistered", resourceCulture);
            }
        }
        
        public static string frmTreatmentRequest_Message_PrintNotRegistered {
            get {
                return ResourceManager.GetString("frmTreatmentRequest_Message_PrintNotRegistered", resourceCulture);
            }
        }
        
        public static string frmTreatmentRequest_Message_SendTreatmentyRequest {
            get {
                return ResourceManager.GetString("frmTreatmentRequest_Message_SendTreatmentyRequest", resourceCulture);
            }
        }
        
        public static string frmTreatmentRequest_Message_TreatmentRequestRegistered {
            get {
                return ResourceManager.GetString("frmTreatmentRequest_Message_TreatmentRequestRegistered", resourceCulture);
            }
        }
        
        public static string frmTreatmentRequest_Title {
            get {
                return ResourceManager.GetString("frmTreatmentRequest_Title", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Amount {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Amount", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_BankDate {
            get {
                return ResourceManager.GetString("IcelandSjukraView_BankDate", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Business {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Business", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_CustomerNo {
            get {
                return ResourceManager.GetString("IcelandSjukraView_CustomerNo", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Date {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Date", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Description {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Description", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Employee {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Employee", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Firstname {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Firstname", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_From {
            get {
                return ResourceManager.GetString("IcelandSjukraView_From", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_GetPayments {
            get {
                return ResourceManager.GetString("IcelandSjukraView_GetPayments", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_GetPDF {
            get {
                return ResourceManager.GetString("IcelandSjukraView_GetPDF", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Handle {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Handle", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_HandleAll {
            get {
                return ResourceManager.GetString("IcelandSjukraView_HandleAll", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_History {
            get {
                return ResourceManager.GetString("IcelandSjukraView_History", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Lastname {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Lastname", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_PaymentAmount {
            get {
                return ResourceManager.GetString("IcelandSjukraView_PaymentAmount", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_PaymentDate {
            get {
                return ResourceManager.GetString("IcelandSjukraView_PaymentDate", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_PaymentSerialNumber {
            get {
                return ResourceManager.GetString("IcelandSjukraView_PaymentSerialNumber", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Resend {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Resend", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Restore {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Restore", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_SSN {
            get {
                return ResourceManager.GetString("IcelandSjukraView_SSN", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Title {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Title", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_To {
            get {
                return ResourceManager.GetString("IcelandSjukraView_To", resourceCulture);
            }
        }
        
        public static string IcelandSjukraView_Treated {
            get {
                return ResourceManager.GetString("IcelandSjukraView_Treated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Image_Check_16 {
            get {
                object obj = ResourceManager.GetObject("Image_Check_16", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Image_Warning_16 {
            get {
                object obj = ResourceManager.GetObject("Image_Warning_16", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }

        public static byte[] Lock {
            get {
                object obj = ResourceManager.GetObject("Lock", resourceCulture);
                return ((byte[])(obj));
            }
        }
        
        public static string MonthApr {
            get {
                return ResourceManager.GetString("MonthApr", resourceCulture);
            }
        }
        
        public static string MonthAug {
            get {
                return ResourceManager.GetString("MonthAug", resourceCulture);
            }
        }
        
        public static string MonthDec {
            get {
                return ResourceManager.GetString("MonthDec", resourceCulture);
            }
        }
        
        public static string MonthFeb {
            get {
                return ResourceManager.GetString("MonthFeb", resourceCulture);
            }
        }
        
        public static string MonthJan {
            get {
                return ResourceManager.GetString("MonthJan", resourceCulture);
            }
        }
        
        public static string MonthJul {
            get {
                return ResourceManager.GetString("MonthJul", resourceCulture);
            }
        }
        
        public static string MonthJun {
            get {
                return ResourceManager.GetString("MonthJun", resourceCulture);
            }
        }
        
        public static string MonthMar {
            get {
                return ResourceManager.GetString("MonthMar", resourceCulture);
            }
        }
        
        public static string MonthMay {
            get {
                return ResourceManager.GetString("MonthMay", resourceCulture);
            }
        }
        
        public static string MonthNov {
            get {
                return ResourceManager.GetString("MonthNov", resourceCulture);
            }
        }
        
        public static string MonthOct {
            get {
                return ResourceManager.GetString("MonthOct", resourceCulture);
            }
        }
        
        public static string MonthSep {
            get {
                return ResourceManager.GetString("MonthSep", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_Business {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_Business", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_CloseButton {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_CloseButton", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_ContinueMoving {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_ContinueMoving", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_DateToChecked {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_DateToChecked", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_Employee {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_Employee", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_Finished {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_Finished", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_GroupFrom {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_GroupFrom", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_GroupTo {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_GroupTo", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_MoveBookings {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_MoveBookings", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_MoveButton {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_MoveButton", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_MovePreblocks {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_MovePreblocks", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_MoveWorkperiods {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_MoveWorkperiods", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_New {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_New", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_Resource {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_Resource", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_TitleWindow {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_TitleWindow", resourceCulture);
            }
        }
        
        public static string MoveBookingsFromResourceView_WhatToMove {
            get {
                return ResourceManager.GetString("MoveBookingsFromResourceView_WhatToMove", resourceCulture);
            }
        }
        
        public static string MoveSubscriptionFromResourceView_CannotMoveToSameEmployee {
            get {
                return ResourceManager.GetString("MoveSubscriptionFromResourceView_CannotMoveToSameEmployee", resourceCulture);
            }
        }
        
        public static string MoveSubscriptionFromResourceView_ContinueMoving {
            get {
                return ResourceManager.GetString("MoveSubscriptionFromResourceView_ContinueMoving", resourceCulture);
            }
        }
        
        public static string MoveSubscriptionFromResourceView_Finished {
            get {
                return ResourceManager.GetString("MoveSubscriptionFromResourceView_Finished", resourceCulture);
            }
        }
        
        public static string MoveSubscriptionFromResourceView_NothingToMove {
            get {
                return ResourceManager.GetString("MoveSubscriptionFromResourceView_NothingToMove", resourceCulture);
            }
        }
        
        public static string MoveSubscriptionFromResourceView_StartDate {
            get {
                return ResourceManager.GetString("MoveSubscriptionFromResourceView_StartDate", resourceCulture);
            }
        }
        
        public static string MoveSubscriptionFromResourceView_TitleWindow {
            get {
                return ResourceManager.GetString("MoveSubscriptionFromResourceView_TitleWindow", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap paperclip16 {
            get {
                object obj = ResourceManager.GetObject("paperclip16", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap paperclip24 {
            get {
                object obj = ResourceManager.GetObject("paperclip24", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string PerioStatistics_ActorGroup {
            get {
                return ResourceManager.GetString("PerioStatistics_ActorGroup", resourceCulture);
            }
        }
        
        public static string PerioStatistics_AmountImplants {
            get {
                return ResourceManager.GetString("PerioStatistics_AmountImplants", resourceCulture);
            }
        }
        
        public static string PerioStatistics_AmountImplantsPrint {
            get {
                return ResourceManager.GetString("PerioStatistics_AmountImplantsPrint", resourceCulture);
            }
        }
        
        public static string PerioStatistics_AmountTeeth {
            get {
                return ResourceManager.GetString("PerioStatistics_AmountTeeth", resourceCulture);
            }
        }
        
        public static string PerioStatistics_BirthYear {
            get {
                return ResourceManager.GetString("PerioStatistics_BirthYear", resourceCulture);
            }
        }
        
        public static string PerioStatistics_BtnClose {
            get {
                return ResourceManager.GetString("PerioStatistics_BtnClose", resourceCulture);
            }
        }
        
        public static string PerioStatistics_BtnGetData {
            get {
                return ResourceManager.GetString("PerioStatistics_BtnGetData", resourceCulture);
            }
        }
        
        public static string PerioStatistics_BVS {
            get {
                return ResourceManager.GetString("PerioStatistics_BVS", resourceCulture);
            }
        }
        
        public static string PerioStatistics_CPITN_max {
            get {
                return ResourceManager.GetString("PerioStatistics_CPITN_max", resourceCulture);
            }
        }
        
        public static string PerioStatistics_CustomerNo {
            get {
                return ResourceManager.GetString("PerioStatistics_CustomerNo", resourceCulture);
            }
        }
        
        public static string PerioStatistics_Date {
            get {
                return ResourceManager.GetString("PerioStatistics_Date", resourceCulture);
            }
        }
        
        public static string PerioStatistics_Implants45 {
            get {
                return ResourceManager.GetString("PerioStatistics_Implants45", resourceCulture);
            }
        }
        
        public static string PerioStatistics_ImplantsLess4 {
            get {
                return ResourceManager.GetString("PerioStatistics_ImplantsLess4", resourceCulture);
            }
        }
        
        public static string PerioStatistics_ImplantsOver5 {
            get {
                return ResourceManager.GetString("PerioStatistics_ImplantsOver5", resourceCulture);
            }
        }
        
        public static string PerioStatistics_MunicipalityCode {
            get {
                return ResourceManager.GetString("PerioStatistics_MunicipalityCode", resourceCulture);
            }
        }
        
        public static string PerioStatistics_OnlyFirstPerioChecked {
            get {
                return ResourceManager.GetString("PerioStatistics_OnlyFirstPerioChecked", resourceCulture);
            }
        }
        
        public static string PerioStatistics_PerioType {
            get {
                return ResourceManager.GetString("PerioStatistics_PerioType", resourceCulture);
            }
        }
        
        public static string PerioStatistics_Pockets45 {
            get {
                return ResourceManager.GetString("PerioStatistics_Pockets45", resourceCulture);
            }
        }
        
        public static string PerioStatistics_PocketsLess4 {
            get {
                return ResourceManager.GetString("PerioStatistics_PocketsLess4", resourceCulture);
            }
        }
        
        public static string PerioStatistics_PocketsOnImplants45 {
            get {
                return ResourceManager.GetString("PerioStatistics_PocketsOnImplants45", resourceCulture);
            }
        }
        
        public static string PerioStatistics_PocketsOnImplants45Print {
            get {
                return ResourceManager.GetString("PerioStatistics_PocketsOnImplants45Print", resourceCulture);
            }
        }
        
        public static string PerioStatistics_PocketsOnImplantsLess4 {
            get {
                return ResourceManager.GetString("PerioStatistics_PocketsOnImplantsLess4", resourceCulture);
            }
        }
        
        public static string PerioStatistics_PocketsOnImplantsLess4Print {
            get {
                return ResourceManager.GetString("PerioStatistics_PocketsOnImplantsLess4Print", resourceCulture);
            }
        }
        
        public static string PerioStatistics_PocketsOnImplantsOver5 {
            get {
                return ResourceManager.GetString("PerioStatistics_PocketsOnImplantsOver5", resourceCulture);
            }
        }
    }
}
