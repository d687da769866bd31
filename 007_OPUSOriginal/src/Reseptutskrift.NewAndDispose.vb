' Part of a form class whose constructor builds the designer controls, calls Translate and
' SetPermissions, then stores the application's country from the shared OpusGlobal instance;
' Dispose frees designer components only on explicit disposal. Fields hold edit-state flags and
' two PrescrItem objects.
Partial Friend Class Reseptutskrift
    Inherits OPUS.UI.General.frmBase

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Called after InitializeComponent, so the designer's controls already exist.
        Translate()
        SetPermissions()

        Dim myGlobal As OPUS.Global.OpusGlobal
        myGlobal = OPUS.Global.OpusGlobal.Instance()
        _opusDbCountry = myGlobal.App.Country

    End Sub


    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

#Region "Module-level variables"
    Private _newReg As Boolean = False
    Private _newSpecialReg As Boolean = False
    Private _dirty As Boolean = False
    Private _updatingData As Boolean = False
    ''' <summary>
    ''' Stays NotDefined until the constructor reads the country.
    ''' </summary>
    Private _opusDbCountry As OPUS.Main.OpusCountry = Main.OpusCountry.NotDefined
    Private _prescr1 As New PrescrItem
    Private _prescr2 As New PrescrItem
    Private _NOArrayCount As Integer = 0
    Private _NOSelectedID As Integer = 0
#End Region

End Class
