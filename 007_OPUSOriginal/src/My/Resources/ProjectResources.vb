Option Strict On
Option Explicit On
' The project's texts (OPUS.Original.ProjectResources) under the names frmEndreJrTxt and frmMottaHenvisning give them
' in My.Resources: the class itself, and the texts frmMottaHenvisning reads there directly.
Namespace My.Resources

    ''' <summary>
    ''' Declares no members of its own, so anything reached through this name comes from
    ''' OPUS.Original.ProjectResources. Global. makes the base name resolve from the root namespace
    ''' rather than from inside My.Resources.
    ''' </summary>
    Friend Class ProjectResources
        Inherits Global.OPUS.Original.ProjectResources
    End Class

    ''' <summary>
    ''' Module members are promoted to the enclosing namespace, so callers can write
    ''' My.Resources.frmMottaHenvisning_Dentist. The attribute hides the module name from
    ''' IntelliSense.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module ProjectResourceTexts
        ''' <summary>
        ''' Each property reads the same-named shared member of OPUS.Original.ProjectResources on
        ''' every get and keeps no copy, so a changed base text shows up at once.
        ''' </summary>
        Friend ReadOnly Property frmMottaHenvisning_btnAddFiles() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_btnAddFiles
            End Get
        End Property
        Friend ReadOnly Property frmMottaHenvisning_Specialist() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_Specialist
            End Get
        End Property
        Friend ReadOnly Property frmMottaHenvisning_Dentist() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_Dentist
            End Get
        End Property
        Friend ReadOnly Property frmMottaHenvisning_DentalHygienist() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_DentalHygienist
            End Get
        End Property
        Friend ReadOnly Property frmMottaHenvisning_HealthCenter() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_HealthCenter
            End Get
        End Property
        ''' <summary>
        ''' The Get texts are separate members from the plain role texts above, such as
        ''' frmMottaHenvisning_Dentist, and each is forwarded on its own.
        ''' </summary>
        Friend ReadOnly Property frmMottaHenvisning_GetSpecialist() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_GetSpecialist
            End Get
        End Property
        Friend ReadOnly Property frmMottaHenvisning_GetDentist() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_GetDentist
            End Get
        End Property
        Friend ReadOnly Property frmMottaHenvisning_GetDentalHygienist() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_GetDentalHygienist
            End Get
        End Property
        Friend ReadOnly Property frmMottaHenvisning_GetHealthCenter() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_GetHealthCenter
            End Get
        End Property
        Friend ReadOnly Property frmMottaHenvisning_WarningMissingReferralDate() As String
            Get
                Return Global.OPUS.Original.ProjectResources.frmMottaHenvisning_WarningMissingReferralDate
            End Get
        End Property
        ''' <summary>
        ''' The only property here without the frmMottaHenvisning_ prefix. It forwards the same way,
        ''' and its name matches the base member exactly.
        ''' </summary>
        Friend ReadOnly Property Journal_OrtoReferralDate() As String
            Get
                Return Global.OPUS.Original.ProjectResources.Journal_OrtoReferralDate
            End Get
        End Property
    End Module
End Namespace
