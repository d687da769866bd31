' Modal dialog that asks the user to pick a one- or two-year examination interval for the current
' record. The message names the record by its TakstIDText and Dato fields. On OK, the choice is
' written back to the shared recordset and the dialog closes, and callers can then read
' ExaminationInterval.
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports System.Windows.Forms

Public Class SetExaminationInterval
    Private _rs As ADODB.Recordset
    Private Const CP_NOCLOSE_BUTTON = &H200

    Sub New(ByVal rs)
        InitializeComponent()
        _rs = rs
        lblMessage.Text = String.Format(ProjectResources.NeedsExaminationInterval, rs.Fields("TakstIDText").Value, rs.Fields("Dato").Value)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim myCp As CreateParams = MyBase.CreateParams
            ' Adding this class-style bit disables the window's close button, so the dialog is
            ' meant to be left through OK.
            myCp.ClassStyle = myCp.ClassStyle Or CP_NOCLOSE_BUTTON
            Return myCp
        End Get
    End Property

    Private _interval As Integer
    Public ReadOnly Property ExaminationInterval() As Integer
        Get
            ' Holds the interval in months, 12 or 24, and stays 0 unless OK was pressed with an
            ' option checked.
            Return _interval
        End Get
    End Property

    Private Sub OKPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' If neither option is checked, the field keeps its value, but Update still runs.
        If optExaminationInterval1Year.Checked = True Then
            _rs.Fields("ExaminationInterval").Value = 12
            _interval = 12
        End If
        If optExaminationInterval2Years.Checked = True Then
            _rs.Fields("ExaminationInterval").Value = 24
            _interval = 24
        End If
        _rs.Update()
        Me.Close()
    End Sub

    Private Sub Translate()
        optExaminationInterval1Year.Text = ProjectResources.frm_JRLinje_ExaminationInterval1Year
        optExaminationInterval2Years.Text = ProjectResources.frm_JRLinje_ExaminationInterval2Years
    End Sub

    Private Sub optionSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExaminationInterval1Year.CheckedChanged, optExaminationInterval2Years.CheckedChanged
        btnOK.Enabled = True
    End Sub

    Private Sub FormExaminationInterval_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate()
        ' Starts with no choice made; optionSelected enables OK once the user checks an option.
        optExaminationInterval1Year.Checked = False
        optExaminationInterval2Years.Checked = False
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
    End Sub
End Class
