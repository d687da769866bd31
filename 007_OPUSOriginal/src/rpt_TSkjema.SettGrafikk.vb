' Partial report class that lays out a printed form. The constructor sets the top and bottom page
' margins. HideControls moves and resizes txtData and hides a fixed set of labels, fields and
' check boxes. SettGrafikk picks a resource bitmap for a tooth picture from a numeric code.
' SetToothNr fills lbl1 to lbl32 with names from JOURNAL1.GetToothName. Each method only sets
' properties on existing report controls, so they can be called in any order after construction.
Partial Public Class rpt_TSkjema
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents txtPasTel As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape6 As DataDynamics.ActiveReports.Shape
    Private WithEvents lblWorkDoneBy As DataDynamics.ActiveReports.Label
    Private WithEvents lblApprovedBy As DataDynamics.ActiveReports.Label
    Private WithEvents lblExpAndSign As DataDynamics.ActiveReports.Label
    Private WithEvents lblExplanation As DataDynamics.ActiveReports.Label
    Private WithEvents lineTechSignature As DataDynamics.ActiveReports.Line
    Private WithEvents lineDentSignature As DataDynamics.ActiveReports.Line
    Private WithEvents chkZirkoniumKrone As DataDynamics.ActiveReports.CheckBox

    ''' <summary>
    ''' Each array has an upper bound of 3, so it holds four flags indexed 0 to 3.
    ''' </summary>
    Dim Tann1Valgt(3) As Boolean
    Dim Tann2Valgt(3) As Boolean

    Public Sub New()
        InitializeComponent()
        ' These come after InitializeComponent, so they replace any margin values it sets; the !
        ' suffix makes 0.3 a Single literal.
        PageSettings.Margins.Top = 0.3!
        PageSettings.Margins.Bottom = 0.3!
    End Sub

    Private Sub HideControls()
        ' txtData's new Top and Height are set in the same call that hides the other controls, so
        ' both layout changes always happen together.
        txtData.Top = 0.23!
        txtData.Height = 0.62!
        Label58.Visible = False
        Label51.Visible = False
        Label52.Visible = False
        Field1.Visible = False
        txtAntRontgen.Visible = False
        txtAntAvtrykk.Visible = False
        CheckBox1.Visible = False
        CheckBox3.Visible = False
        chkDesinfisert.Visible = False
    End Sub

    Private Sub SettGrafikk(ByVal oTann As DataDynamics.ActiveReports.Picture, ByVal Kode As Long)
        ' Each listed code maps to one bitmap resource ID. For example, Kode 26300 loads resource
        ' 6 and 10300 loads resource 7.
        Select Case Kode
            Case 26000
                oTann.Image = UpgradeSupport.LoadResPicture(4, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            Case 26100
                oTann.Image = UpgradeSupport.LoadResPicture(8, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            Case 26200
                oTann.Image = UpgradeSupport.LoadResPicture(9, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            Case 26300
                oTann.Image = UpgradeSupport.LoadResPicture(6, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            Case 26400
                oTann.Image = UpgradeSupport.LoadResPicture(2, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            Case 26500
                oTann.Image = UpgradeSupport.LoadResPicture(11, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            Case 28000
                oTann.Image = UpgradeSupport.LoadResPicture(3, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            Case 28200
                oTann.Image = UpgradeSupport.LoadResPicture(5, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            Case 10300
                oTann.Image = UpgradeSupport.LoadResPicture(7, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
            ' Any unlisted code, such as 0, falls through to resource 10, so every call assigns an
            ' image to oTann.
            Case Else
                oTann.Image = UpgradeSupport.LoadResPicture(10, Microsoft.VisualBasic.Compatibility.VB6.LoadResConstants.ResBitmap)
        End Select
    End Sub

    Private Sub SetToothNr()
        ' Labels follow the report's left-to-right order. lbl1 to lbl8 take tooth numbers 18 down
        ' to 11, and lbl9 to lbl16 take 21 up to 28.
        lbl1.Text = JOURNAL1.GetToothName(18)
        lbl2.Text = JOURNAL1.GetToothName(17)
        lbl3.Text = JOURNAL1.GetToothName(16)
        lbl4.Text = JOURNAL1.GetToothName(15)
        lbl5.Text = JOURNAL1.GetToothName(14)
        lbl6.Text = JOURNAL1.GetToothName(13)
        lbl7.Text = JOURNAL1.GetToothName(12)
        lbl8.Text = JOURNAL1.GetToothName(11)
        lbl9.Text = JOURNAL1.GetToothName(21)
        lbl10.Text = JOURNAL1.GetToothName(22)
        lbl11.Text = JOURNAL1.GetToothName(23)
        lbl12.Text = JOURNAL1.GetToothName(24)
        lbl13.Text = JOURNAL1.GetToothName(25)
        lbl14.Text = JOURNAL1.GetToothName(26)
        lbl15.Text = JOURNAL1.GetToothName(27)
        lbl16.Text = JOURNAL1.GetToothName(28)
        ' The second row starts again at lbl17 with 38 down to 31. lbl25 to lbl32 then take 41 up
        ' to 48, mirroring the first row's ordering.
        lbl17.Text = JOURNAL1.GetToothName(38)
        lbl18.Text = JOURNAL1.GetToothName(37)
        lbl19.Text = JOURNAL1.GetToothName(36)
        lbl20.Text = JOURNAL1.GetToothName(35)
        lbl21.Text = JOURNAL1.GetToothName(34)
        lbl22.Text = JOURNAL1.GetToothName(33)
        lbl23.Text = JOURNAL1.GetToothName(32)
        lbl24.Text = JOURNAL1.GetToothName(31)
        lbl25.Text = JOURNAL1.GetToothName(41)
        lbl26.Text = JOURNAL1.GetToothName(42)
        lbl27.Text = JOURNAL1.GetToothName(43)
        lbl28.Text = JOURNAL1.GetToothName(44)
        lbl29.Text = JOURNAL1.GetToothName(45)
        lbl30.Text = JOURNAL1.GetToothName(46)
        lbl31.Text = JOURNAL1.GetToothName(47)
        lbl32.Text = JOURNAL1.GetToothName(48)
    End Sub

End Class
