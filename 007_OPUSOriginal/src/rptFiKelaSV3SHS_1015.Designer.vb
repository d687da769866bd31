Partial Public Class rptFiKelaSV3SHS_1015

    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ActiveReports Designer generated code"
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Public WithEvents Line84 As DataDynamics.ActiveReports.Line
    Public WithEvents Line90 As DataDynamics.ActiveReports.Line
    Public WithEvents Line91 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblDentistID As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblCostsTotal As DataDynamics.ActiveReports.Label
    Friend WithEvents txtTotalExpenses As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblDentistName As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDecisionDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDecisionTimes As DataDynamics.ActiveReports.Label
    Public WithEvents txtDentistNumber As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtDecisionDentistName As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtDecisionDate As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTreatmentTimes As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents lblFrontVeteran As DataDynamics.ActiveReports.Label
    Public WithEvents imgFrontVeteran As DataDynamics.ActiveReports.Picture
    Private WithEvents txtTopHeader1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPrice15 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents lblCompensation As DataDynamics.ActiveReports.Label
    Private WithEvents txtCompensation1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation6 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation7 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation8 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation9 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation10 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation11 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation12 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation13 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation14 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompensation15 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Public WithEvents txtVisitCompensation3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents RefundTotalLabel As DataDynamics.ActiveReports.Label
    Private WithEvents txtSumCompensation As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents lblFillOnDirectCompensation As DataDynamics.ActiveReports.Label
    Public WithEvents lblDeviantTime As DataDynamics.ActiveReports.Label
    Public WithEvents Line35 As DataDynamics.ActiveReports.Line
    Private WithEvents Code128ABarcode1 As DataDynamics.ActiveReports.Barcode
    Private WithEvents lblDeductable As DataDynamics.ActiveReports.Label
    Private WithEvents txtDeductable As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents SubReport1 As DataDynamics.ActiveReports.SubReport
    Private WithEvents txtTopHeader2 As DataDynamics.ActiveReports.TextBox
#End Region

End Class
