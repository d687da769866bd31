''' <summary>
''' Prints one offer page per row of the dataset's "Patient" table. At report start it prepares the
''' shared print worker, then reads a heading and body text from rptTekster through ADO. The query
''' targets the current business's own texts or the shared RID 0 texts. For each record, the detail
''' section fills six address lines and the provider name from that worker, and then breaks the
''' page.
''' </summary>
Public Class rptTilbud
    Inherits DataDynamics.ActiveReports.ActiveReport
    Dim Tekst As String
    Dim sTmp As String
    Const namelen As Short = 34


    Public Sub New(ByVal ds As DataSet)
        MyBase.New()

        'This call is required by the ActiveReports Designer
        InitializeComponent()

        Me.PageSettings.Margins.Left = 0.7!
        Me.PageSettings.Margins.Top = 0.35!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Bottom = 0.0!

        Me.DataSource = ds
        Me.DataMember = "Patient"

    End Sub

    Private Sub rptTilbud_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        On Error Resume Next

        ' This must run before LogoType here and before PrintLine_Renamed in Detail_Format. Both
        ' read worker state that this call sets up.
        Call UpgradeSupport.WkrPrint.IniWorker(UpgradeSupport.pubWID, UpgradeSupport.pubCID)

        lblPrintOutCaption.Text = UpgradeSupport.LoadResString(4861)
        lblPrintOut.Text = Format(Today(), UpgradeSupport.GLBDateFormat)

        ' Under Resume Next, Err still holds any earlier error, so it is cleared first. The check
        ' below then reflects only the Open call.
        Err.Clear()
        rs.Open(GenerateReportTextQuery(470, UpgradeSupport.objWkr), UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Err.Number <> 0 Then
            ErrMod.VisErr("rptTilbud, ReportStart")
            txtText.Text = ""
            lblHeader.Text = ""
        ElseIf Not rs.EOF Then
            txtText.Text = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
            lblHeader.Text = DataKonv.IkkeNull(rs.Fields("Overskrift").Value)
        End If
        rs.Close()
        rs = Nothing
        Logo.Image = UpgradeSupport.WkrPrint.LogoType

    End Sub

    Private Function GenerateReportTextQuery(ByVal queryType As Integer, ByVal selectedBusiness As Rome.Service.Worker) As Object
        ' AndAlso binds tighter than OrElse. So the business's RID is used when it has its own
        ' texts, or when the app is TannlegeOPUS and OpusLang is 0.
        If selectedBusiness.UseCompanySpecificReportTexts OrElse OPUS.[Global].OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.TannlegeOPUS AndAlso UpgradeSupport.OpusLang = 0 Then
            Return String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID={1}", queryType, selectedBusiness.RID)

        Else
            Return String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID = 0", queryType)
        End If
    End Function

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        On Error GoTo ErrorHandler

        Me.C1.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(0)
        C2.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(1)
        C3.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(2)
        C4.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(3)
        C5.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(4)
        C6.Text = UpgradeSupport.WkrPrint.PrintLine_Renamed(5)


        lblProvider.Text = UpgradeSupport.objWkr.Name
        lblProvider.Visible = True

        ' Each patient record ends its page, giving one offer per page.
        Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.After

        Exit Sub
ErrorHandler:
        ' Resume Next lets the remaining lines still fill after one assignment fails.
        ErrMod.VisErr("rptTilbud, Detail_Format")
        Resume Next
    End Sub
End Class
