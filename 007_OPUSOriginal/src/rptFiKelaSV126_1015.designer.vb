Partial Public Class rptFiKelaSV126_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Designer Code"

    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Public WithEvents PictureExaminationEverySecondYear As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Public WithEvents PictureExaminationEachYear As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape4 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Code128ABarcode1 As DataDynamics.ActiveReports.Barcode
    Private WithEvents SubReport1 As DataDynamics.ActiveReports.SubReport
#End Region


End Class
