Partial Public Class rptNAV080704_2019D2
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents chkField_13_1_6 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkField_13_1_4 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents Label26 As DataDynamics.ActiveReports.Label
    Private WithEvents Label27 As DataDynamics.ActiveReports.Label
    Private WithEvents Label28 As DataDynamics.ActiveReports.Label
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    Private WithEvents Label35 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_4 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label36 As DataDynamics.ActiveReports.Label
    Private WithEvents Label37 As DataDynamics.ActiveReports.Label
    Private WithEvents Label38 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_5_1 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label39 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_5_2 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label40 As DataDynamics.ActiveReports.Label
    Private WithEvents Label41 As DataDynamics.ActiveReports.Label
    Private WithEvents Label42 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_7_1 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label43 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_7_2 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label44 As DataDynamics.ActiveReports.Label
    Private WithEvents Label45 As DataDynamics.ActiveReports.Label
    Private WithEvents Label46 As DataDynamics.ActiveReports.Label
    Private WithEvents Label47 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_9 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label49 As DataDynamics.ActiveReports.Label
    Private WithEvents Label50 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_14_1 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkField_13_14_2 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label51 As DataDynamics.ActiveReports.Label
    Private WithEvents Label52 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_10 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label53 As DataDynamics.ActiveReports.Label
    Private WithEvents Label54 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_11 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label55 As DataDynamics.ActiveReports.Label
    Private WithEvents Label56 As DataDynamics.ActiveReports.Label
    Private WithEvents Label57 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_12_2 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label58 As DataDynamics.ActiveReports.Label
    Private WithEvents Label59 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_13_12_1 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label61 As DataDynamics.ActiveReports.Label
    Private WithEvents Label62 As DataDynamics.ActiveReports.Label
    Private WithEvents Label63 As DataDynamics.ActiveReports.Label
    Private WithEvents Label64 As DataDynamics.ActiveReports.Label
    Private WithEvents Label34 As DataDynamics.ActiveReports.Label
    Private WithEvents Label60 As DataDynamics.ActiveReports.Label
    Private WithEvents Label65 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_13_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_13_3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_13_5_3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_13_6 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_13_8_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_13_8_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_13_13_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_13_13_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_13_1_8 As DataDynamics.ActiveReports.TextBox

    Private WithEvents Barcode3 As DataDynamics.ActiveReports.Barcode


    Private WithEvents lbl As DataDynamics.ActiveReports.Label
End Class
