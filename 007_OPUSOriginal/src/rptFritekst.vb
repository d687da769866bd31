' An ActiveReports report that loads three captions from resource strings at report start. The
' detail section sets an explicit layout action only on its first format, tracked by a flag that
' is reset at each start.
Option Strict Off
Option Explicit On

Public Class rptFritekst

    Dim i As Integer
    ''' <summary>
    ''' Set once the first detail pass has chosen its layout action; ReportStart resets it so a
    ''' rerun behaves the same.
    ''' </summary>
    Dim RptEnd As Boolean

    Private Sub rptFritekst_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        i = 1
        RptEnd = False
        lblHeader.Text = UpgradeSupport.LoadResString(1201)
        Label1.Text = UpgradeSupport.LoadResString(1202)
        Label2.Text = UpgradeSupport.LoadResString(1203)
    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        If Not RptEnd Then
            ' Combining move, next record and print makes this first pass print the section and
            ' advance.
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            RptEnd = True
        End If
    End Sub

    ''' <summary>
    ''' Margins are set after InitializeComponent, so these values replace any that the designer
    ''' assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.PageSettings.Margins.Left = 0.72
        Me.PageSettings.Margins.Top = 0.72
        Me.PageSettings.Margins.Right = 0.72
        Me.PageSettings.Margins.Bottom = 0.72

    End Sub




End Class
