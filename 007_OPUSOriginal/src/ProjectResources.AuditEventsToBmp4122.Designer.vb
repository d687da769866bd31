Partial Public Class ProjectResources

    Public Shared ReadOnly Property AuditEvent_SessionEnd() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SessionEnd", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_SessionStart() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SessionStart", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_SfmHealthIDLogin() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SfmHealthIDLogin", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_SfmPatientOpen() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SfmPatientOpen", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_SfmPrescriptionRegistration() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SfmPrescriptionRegistration", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_TransferEconomy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_TransferEconomy", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_TransferInvoices() As String
        Get
            Return ResourceManager.GetString("AuditEvent_TransferInvoices", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UndoTransferInvoices() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UndoTransferInvoices", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UnlockedPatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UnlockedPatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdateBookingFromWeb() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdateBookingFromWeb", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdateDentalRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdateDentalRecord", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdateEeaDocument() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdateEeaDocument", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdateExternalUser() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdateExternalUser", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdateFileHandling() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdateFileHandling", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdateHealth() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdateHealth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdatePatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdatePatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdatePatientFromPersonRegister() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdatePatientFromPersonRegister", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdatePerioRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdatePerioRecord", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdateSMS() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdateSMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_UpdateUserRole() As String
        Get
            Return ResourceManager.GetString("AuditEvent_UpdateUserRole", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_V8Chat() As String
        Get
            Return ResourceManager.GetString("AuditEvent_V8Chat", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewAnnouncementDetailsCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewAnnouncementDetailsCode6or7", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewAppointmentDetailsCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewAppointmentDetailsCode6or7", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewHealth() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewHealth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewPatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewPatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewPerio() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewPerio", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewPivotReportData() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewPivotReportData", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewRecord", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewSmsEmailDetailsCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewSmsEmailDetailsCode6or7", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewTVR() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewTVR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AuditEvent_ViewTVRCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ViewTVRCopy", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property AutoReaderWarningStatus4() As String
        Get
            Return ResourceManager.GetString("AutoReaderWarningStatus4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property bmp1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp10() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp10", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp101() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp101", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp102() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp102", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp103() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp103", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp105() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp105", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp106() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp106", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp107() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp107", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp108() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp108", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp109() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp109", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp11() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp11", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp110() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp110", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp111() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp111", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp112() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp112", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp113() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp113", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp114() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp114", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp115() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp115", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp116() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp116", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp117() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp117", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp118() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp118", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp119() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp119", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp120() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp120", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp121() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp121", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp122() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp122", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp123() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp123", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp124() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp124", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp125() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp125", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp126() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp126", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp127() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp127", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp128() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp128", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp129() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp129", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp130() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp130", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp131() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp131", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp132() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp132", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp133() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp133", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp134() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp134", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp135() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp135", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp136() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp136", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp137() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp137", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp138() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp138", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp139() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp139", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp140() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp140", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp141() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp141", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp142() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp142", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp143() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp143", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp144() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp144", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp145() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp145", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp146() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp146", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp147() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp147", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp148() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp148", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp149() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp149", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp150() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp150", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp151() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp151", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp152() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp152", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp153() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp153", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp154() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp154", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp155() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp155", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp156() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp156", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp157() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp157", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp158() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp158", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp160() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp160", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp161() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp161", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp162() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp162", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp163() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp163", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp164() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp164", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp165() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp165", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp166() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp166", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp167() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp167", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp168() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp168", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp169() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp169", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp170() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp170", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp171() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp171", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp172() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp172", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp173() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp173", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp174() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp174", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp175() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp175", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp176() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp176", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp177() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp177", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp178() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp178", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4101() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4101", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4102() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4102", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4103() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4103", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4105() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4105", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4106() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4106", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4107() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4107", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4108() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4108", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4109() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4109", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4110() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4110", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4111() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4111", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4112() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4112", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4113() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4113", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4114() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4114", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4115() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4115", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4116() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4116", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4117() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4117", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4118() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4118", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4119() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4119", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4120() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4120", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4121() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4121", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property bmp4122() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4122", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Class
