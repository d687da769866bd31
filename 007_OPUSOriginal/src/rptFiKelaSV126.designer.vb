Partial Public Class rptFiKelaSV126
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents lblAttach2 As DataDynamics.ActiveReports.Label
    Public WithEvents Line118 As DataDynamics.ActiveReports.Line
    Public WithEvents lblAttach As DataDynamics.ActiveReports.Label
    Public WithEvents Label27 As DataDynamics.ActiveReports.Label
    Public WithEvents Field1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblURL As DataDynamics.ActiveReports.Label
    Friend WithEvents lblBIC As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Barcode1 As DataDynamics.ActiveReports.Barcode
    Private WithEvents Barcode2 As DataDynamics.ActiveReports.Barcode
    Public WithEvents Line44 As DataDynamics.ActiveReports.Line
    Public WithEvents Line66 As DataDynamics.ActiveReports.Line
    Public WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Public WithEvents PictureExaminationEverySecondYear As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Public WithEvents PictureExaminationEachYear As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape4 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
End Class
