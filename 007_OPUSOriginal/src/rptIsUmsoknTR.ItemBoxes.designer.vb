Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptIsUmsoknTR
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents artxt_1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_4 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_5 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_6a As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_6b As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_7 As DataDynamics.ActiveReports.TextBox
    Public WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
End Class
