' Declares part of a form class: three publicly shared ADODB recordsets, a constructor that may
' record the new form as the class's default instance, disposal of designer components, and
' WithEvents fields for its timer, buttons, date picker, group box and many numbered text boxes.
' The constructor's default-instance check runs before InitializeComponent, so the instance is
' recorded even before its controls exist. Dispose releases the components container only on the
' explicit disposal path, then always defers to the base form.
Imports Rallavik.UI.General
Partial Friend Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Each recordset is created with the form and is Public, so any code holding the form can
    ''' open, read or close it; nothing here opens or closes them.
    ''' </summary>
    Public rs As New ADODB.Recordset
    Public rs1 As New ADODB.Recordset
    Public rs2 As New ADODB.Recordset

    Public Sub New()
        MyBase.New()
        ' Only the first qualifying instance is recorded; once a default instance exists, later
        ' forms leave it unchanged.
        If m_vb6FormDefInstance Is Nothing Then
            ' When the default-instance flag is set, this instance is recorded unconditionally,
            ' without the entry-point test.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' For a library assembly EntryPoint is Nothing, so reading DeclaringType throws;
                ' the empty Catch swallows that and leaves no default instance recorded.
                Try
                    ' Records this form only when the executing assembly's entry method is
                    ' declared on this exact form type.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' components is Nothing when the designer added no components; when Disposing is False
        ' (the finalizer path) managed objects are not touched.
        If Disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always frees its own resources.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to this timer's Tick event.
    ''' </summary>
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents cmdClose As OPUS.UI.General.OpusButton
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton
    ''' <summary>
    ''' Each group's fields share one numbering: the group numbered 7 (_txtRontgen_7, cboDato7,
    ''' _Frame_7) sits with suffixes 42 to 47, that is 7×6 to 7×6+5, repeated for each of the six
    ''' prefixes.
    ''' </summary>
    Public WithEvents _Sensibilitet_47 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_46 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_45 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_44 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_43 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_42 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_47 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_46 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_45 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_44 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_43 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_42 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_47 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_46 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_45 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_44 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_43 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_42 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_47 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_46 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_45 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_44 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_43 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_42 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_47 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_46 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_45 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_44 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_43 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Lukasjon_42 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Tann_47 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Tann_46 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Tann_45 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Tann_44 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Tann_43 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Tann_42 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtRontgen_7 As OPUS.UI.General.OpusTextBox
    Public WithEvents cboDato7 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents _Frame_7 As OPUS.UI.General.OpusGroupBox
    ''' <summary>
    ''' The group below uses suffixes 36 to 41 (6×6 to 6×6+5), declared in the same prefix order and
    ''' again from highest to lowest.
    ''' </summary>
    Public WithEvents _Sensibilitet_41 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_40 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_39 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_38 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_37 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sensibilitet_36 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_41 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_40 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_39 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_38 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_37 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Farge_36 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_41 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_40 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_39 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_38 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_37 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Perkusjon_36 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_41 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_40 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_39 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_38 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Sublukasjon_37 As OPUS.UI.General.OpusTextBox
End Class
