Partial Public Class rptFiKelaSV3SHS
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ActiveReports Designer generated code"

    Friend WithEvents Line120 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line125 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line126 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line127 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line128 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line129 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line131 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line132 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line133 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line134 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line135 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line137 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line138 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblKelaAcceptedFormP2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line147 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblProviderAddress As DataDynamics.ActiveReports.Label
    Friend WithEvents txtDateCity2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDateCity1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblAttach2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line118 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblAttach As DataDynamics.ActiveReports.Label
    Friend WithEvents lblEmail As DataDynamics.ActiveReports.Label
    Friend WithEvents txtEmail As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblURL As DataDynamics.ActiveReports.Label
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblApplyTime As DataDynamics.ActiveReports.Label
    Friend WithEvents txtFooterText As DataDynamics.ActiveReports.TextBox
    Friend WithEvents picKELA2 As DataDynamics.ActiveReports.Picture
    Friend WithEvents picFPA2 As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblBIC As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCostsTotal As DataDynamics.ActiveReports.Label
    Friend WithEvents txtTotalExpenses As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblDentistName As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDecisionDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDecisionTimes As DataDynamics.ActiveReports.Label
    Public WithEvents txtDentistNumber As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDecisionDentistName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDecisionDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTreatmentTimes As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents lblFrontVeteran As DataDynamics.ActiveReports.Label
    Friend WithEvents imgFrontVeteran As DataDynamics.ActiveReports.Picture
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
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents txtTopHeader2 As DataDynamics.ActiveReports.TextBox

#End Region

End Class
