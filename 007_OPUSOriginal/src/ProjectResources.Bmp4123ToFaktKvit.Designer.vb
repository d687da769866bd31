Partial Public Class ProjectResources

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4123() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4123", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4124() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4124", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4125() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4125", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4126() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4126", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4127() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4127", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4128() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4128", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4129() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4129", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4130() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4130", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4131() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4131", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4132() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4132", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4133() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4133", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4134() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4134", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4135() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4135", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4136() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4136", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4137() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4137", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4138() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4138", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4139() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4139", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4140() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4140", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4141() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4141", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4142() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4142", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4143() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4143", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4144() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4144", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4145() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4145", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4146() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4146", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4147() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4147", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4148() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4148", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4149() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4149", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4150() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4150", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4151() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4151", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4152() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4152", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4153() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4153", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4154() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4154", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp4155() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp4155", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp5() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp5", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp6() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp6", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp7() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp7", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp8() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp8", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bmp9() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bmp9", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CancelReadRemittanceMessage() As String
        Get
            Return ResourceManager.GetString("CancelReadRemittanceMessage", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CannotReverseLinesSentToSjukra() As String
        Get
            Return ResourceManager.GetString("CannotReverseLinesSentToSjukra", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CardList_CannotDeletePaidOrInvoicedRecords() As String
        Get
            Return ResourceManager.GetString("CardList_CannotDeletePaidOrInvoicedRecords", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_BackgroundChangeDentalEye_Text() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_BackgroundChangeDentalEye_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_chkHyphen() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_chkHyphen", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_chkLogin_Text() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_chkLogin_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_chkManualStartDentalEye_Text() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_chkManualStartDentalEye_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_chkPreview_Text() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_chkPreview_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_ConfirmDeleteOfUserSpecificSettings() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_ConfirmDeleteOfUserSpecificSettings", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_CopyFrom_Completed() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_CopyFrom_Completed", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_CopyTo_AllSettingsWillBeDeleted() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_CopyTo_AllSettingsWillBeDeleted", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_CopyTo_Completed() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_CopyTo_Completed", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_FacadOutputFolder() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_FacadOutputFolder", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_lblDefaultFilePathNewPC() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_lblDefaultFilePathNewPC", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_PatientChangeDentalEye_Text() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_PatientChangeDentalEye_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_PatientIdChangeWarning() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_PatientIdChangeWarning", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_PatientIdChangeWarningVixWin() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_PatientIdChangeWarningVixWin", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_SettingsApplyForAllUsers() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_SettingsApplyForAllUsers", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_TransferFolder_Text() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_TransferFolder_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGDGRTG_WarningSidexisUniqueID() As String
        Get
            Return ResourceManager.GetString("CFGDGRTG_WarningSidexisUniqueID", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGKRETS_FilterAll() As String
        Get
            Return ResourceManager.GetString("CFGKRETS_FilterAll", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGWKS_chkAutoRead_Norway() As String
        Get
            Return ResourceManager.GetString("CFGWKS_chkAutoRead_Norway", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGWKS_chkAutoRead_Sweden() As String
        Get
            Return ResourceManager.GetString("CFGWKS_chkAutoRead_Sweden", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGWKS_grpAutoRead() As String
        Get
            Return ResourceManager.GetString("CFGWKS_grpAutoRead", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGWKS_grpAutoRead_KID() As String
        Get
            Return ResourceManager.GetString("CFGWKS_grpAutoRead_KID", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGWKS_lblAutoReadInterval() As String
        Get
            Return ResourceManager.GetString("CFGWKS_lblAutoReadInterval", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property CFGWKS_lblAutoReadStartTime() As String
        Get
            Return ResourceManager.GetString("CFGWKS_lblAutoReadStartTime", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ChangedBI() As String
        Get
            Return ResourceManager.GetString("ChangedBI", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ChangeDivision_IsInvoiced() As String
        Get
            Return ResourceManager.GetString("ChangeDivision_IsInvoiced", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ChangeDivision_IsNationalInsurance() As String
        Get
            Return ResourceManager.GetString("ChangeDivision_IsNationalInsurance", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ChangeDivision_NoAmount() As String
        Get
            Return ResourceManager.GetString("ChangeDivision_NoAmount", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ChangeDivision_NoPriceList() As String
        Get
            Return ResourceManager.GetString("ChangeDivision_NoPriceList", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ChangedSI() As String
        Get
            Return ResourceManager.GetString("ChangedSI", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ChangeMaterial() As String
        Get
            Return ResourceManager.GetString("ChangeMaterial", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property cmdCopyFrom_ManyComputer() As String
        Get
            Return ResourceManager.GetString("cmdCopyFrom_ManyComputer", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property cmdCopyFrom_NoComputer() As String
        Get
            Return ResourceManager.GetString("cmdCopyFrom_NoComputer", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property cmdCopyFrom_Text() As String
        Get
            Return ResourceManager.GetString("cmdCopyFrom_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property cmdCopyTo_NoComputer() As String
        Get
            Return ResourceManager.GetString("cmdCopyTo_NoComputer", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property cmdCopyTo_SelfNotPossible() As String
        Get
            Return ResourceManager.GetString("cmdCopyTo_SelfNotPossible", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property cmdCopyTo_Success() As String
        Get
            Return ResourceManager.GetString("cmdCopyTo_Success", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property cmdCopyTo_Text() As String
        Get
            Return ResourceManager.GetString("cmdCopyTo_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property Common_RecorevedTerminalTransaction() As String
        Get
            Return ResourceManager.GetString("Common_RecorevedTerminalTransaction", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property Common_Warning2RecoveredTransactionDifferentPatient() As String
        Get
            Return ResourceManager.GetString("Common_Warning2RecoveredTransactionDifferentPatient", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property Common_WarningRecoveredTransactionDifferentPatient() As String
        Get
            Return ResourceManager.GetString("Common_WarningRecoveredTransactionDifferentPatient", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ContextMenu_Withdraw() As String
        Get
            Return ResourceManager.GetString("ContextMenu_Withdraw", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Icon.
    '''</summary>
    Public Shared ReadOnly Property cur104() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("cur104", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Icon.
    '''</summary>
    Public Shared ReadOnly Property cur4104() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("cur4104", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property DefineExaminationPurpose() As String
        Get
            Return ResourceManager.GetString("DefineExaminationPurpose", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Delete", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property DeleteJournalRowConfirmation() As String
        Get
            Return ResourceManager.GetString("DeleteJournalRowConfirmation", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property DeleteJournalRowPermanentlyConfirmation() As String
        Get
            Return ResourceManager.GetString("DeleteJournalRowPermanentlyConfirmation", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property DeleteRemittacneError() As String
        Get
            Return ResourceManager.GetString("DeleteRemittacneError", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property DentalRecordRegisterWithFilterMessage() As String
        Get
            Return ResourceManager.GetString("DentalRecordRegisterWithFilterMessage", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property DoctorSFNumber() As String
        Get
            Return ResourceManager.GetString("DoctorSFNumber", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Down() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Down", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eFiSpeciality_CariologyEndodontology() As String
        Get
            Return ResourceManager.GetString("eFiSpeciality.CariologyEndodontology", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eFiSpeciality_ClinicalDental() As String
        Get
            Return ResourceManager.GetString("eFiSpeciality.ClinicalDental", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eFiSpeciality_OralSurgery() As String
        Get
            Return ResourceManager.GetString("eFiSpeciality.OralSurgery", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eFiSpeciality_Orthodontics() As String
        Get
            Return ResourceManager.GetString("eFiSpeciality.Orthodontics", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eFiSpeciality_Parodontologia() As String
        Get
            Return ResourceManager.GetString("eFiSpeciality.Parodontologia", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eFiSpeciality_Pediatric() As String
        Get
            Return ResourceManager.GetString("eFiSpeciality.Pediatric", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eFiSpeciality_ProstheticsStomatognathicPhysiology() As String
        Get
            Return ResourceManager.GetString("eFiSpeciality.ProstheticsStomatognathicPhysiology", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property EKelaInvoiceFeeJournalText() As String
        Get
            Return ResourceManager.GetString("EKelaInvoiceFeeJournalText", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property EPrescriptionNorway_status_1_er_ready_to_send() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_1_er_ready_to_send", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property EPrescriptionNorway_status_2_er_rf_sent() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_2_er_rf_sent", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property EPrescriptionNorway_status_3_er_printed() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_3_er_printed", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property EPrescriptionNorway_status_4_er_fax() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_4_er_fax", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property EPrescriptionNorway_status_5_er_phone() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_5_er_phone", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property EPrescriptionNorway_status_6_er_unknown() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_6_er_unknown", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property EPrescriptionNorway_status_7_er_local_K() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_7_er_local_K", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property EPrescriptionNorway_status_8_er_rf_status_T_seponering() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EPrescriptionNorway_status_8_er_rf_status_T_seponering", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property Equlan_Error_Must_Install_IE_Browser_V10_Or_Higher() As String
        Get
            Return ResourceManager.GetString("Equlan_Error_Must_Install_IE_Browser_V10_Or_Higher", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eQulanErrorLogin() As String
        Get
            Return ResourceManager.GetString("eQulanErrorLogin", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property eQulanErrorLogin1() As String
        Get
            Return ResourceManager.GetString("eQulanErrorLogin1", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ExaminationPurpose() As String
        Get
            Return ResourceManager.GetString("ExaminationPurpose", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ExaminationPurposeMustBeSpecified() As String
        Get
            Return ResourceManager.GetString("ExaminationPurposeMustBeSpecified", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Excel() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Excel", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property ExecuteOrder() As String
        Get
            Return ResourceManager.GetString("ExecuteOrder", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FaktBet_ChangeDueDateStatus3() As String
        Get
            Return ResourceManager.GetString("FaktBet_ChangeDueDateStatus3", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FaktBet_ChangeDueDateStatus4() As String
        Get
            Return ResourceManager.GetString("FaktBet_ChangeDueDateStatus4", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_ChangeRemainingAmount() As String
        Get
            Return ResourceManager.GetString("FAKTBET_ChangeRemainingAmount", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_ChangeRemainingAmountOnInvoice() As String
        Get
            Return ResourceManager.GetString("FAKTBET_ChangeRemainingAmountOnInvoice", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_EnterKidNumber() As String
        Get
            Return ResourceManager.GetString("FAKTBET_EnterKidNumber", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FaktBet_Export() As String
        Get
            Return ResourceManager.GetString("FaktBet_Export", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_InvoiceExportUndoed() As String
        Get
            Return ResourceManager.GetString("FAKTBET_InvoiceExportUndoed", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_InvoiceIsPaid() As String
        Get
            Return ResourceManager.GetString("FAKTBET_InvoiceIsPaid", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_mUndoExport() As String
        Get
            Return ResourceManager.GetString("FAKTBET_mUndoExport", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_NoCertificateNumber() As String
        Get
            Return ResourceManager.GetString("FAKTBET_NoCertificateNumber", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FaktBet_PastDueDate() As String
        Get
            Return ResourceManager.GetString("FaktBet_PastDueDate", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_QuestionUndoExport() As String
        Get
            Return ResourceManager.GetString("FAKTBET_QuestionUndoExport", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_ReturnRejectedPayments() As String
        Get
            Return ResourceManager.GetString("FAKTBET_ReturnRejectedPayments", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FaktBet_SaveFileName() As String
        Get
            Return ResourceManager.GetString("FaktBet_SaveFileName", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_SearchKID() As String
        Get
            Return ResourceManager.GetString("FAKTBET_SearchKID", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_SetNewRemainingAmount() As String
        Get
            Return ResourceManager.GetString("FAKTBET_SetNewRemainingAmount", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_tabPaymentStatus_S0() As String
        Get
            Return ResourceManager.GetString("FAKTBET_tabPaymentStatus_S0", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_tabPaymentStatus_S1() As String
        Get
            Return ResourceManager.GetString("FAKTBET_tabPaymentStatus_S1", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_tabPaymentStatus_S2() As String
        Get
            Return ResourceManager.GetString("FAKTBET_tabPaymentStatus_S2", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_tabPaymentStatus_S3() As String
        Get
            Return ResourceManager.GetString("FAKTBET_tabPaymentStatus_S3", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_tabPaymentStatus_S4() As String
        Get
            Return ResourceManager.GetString("FAKTBET_tabPaymentStatus_S4", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTBET_tabPaymentStatus_S5() As String
        Get
            Return ResourceManager.GetString("FAKTBET_tabPaymentStatus_S5", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_AddInvoiceFee() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_AddInvoiceFee", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_AddServiceFee() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_AddServiceFee", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_AdministrationFeeSwedish() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_AdministrationFeeSwedish", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_AdvancePaymentSwish() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_AdvancePaymentSwish", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_AutoregHygien() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_AutoregHygien", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_AutoregHygienJournalText() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_AutoregHygienJournalText", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_CannotMixSjukraAndNoSjukraRows() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_CannotMixSjukraAndNoSjukraRows", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_CountyFeeInfoPatientOver85() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_CountyFeeInfoPatientOver85", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_CredicareDoubleFees() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_CredicareDoubleFees", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_CreditCard() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_CreditCard", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_DebitCard() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_DebitCard", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_Discount() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_Discount", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_DiscountMessage() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_DiscountMessage", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_EcoExportWarning() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_EcoExportWarning", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_EHFReferance() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_EHFReferance", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_ErrorInLicenceFile() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_ErrorInLicenceFile", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Public Shared ReadOnly Property FAKTKVIT_ExportFailed() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_ExportFailed", resourceCulture)
        End Get
    End Property
End Class
