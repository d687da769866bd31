Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptKjortHenv25

    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "

    Private WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents Line12 As DataDynamics.ActiveReports.Line
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Line14 As DataDynamics.ActiveReports.Line
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents Shape6 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape5 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape4 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape8 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape12 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape13 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape14 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape15 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape16 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape17 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape18 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape19 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape20 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape21 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape22 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape23 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape24 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape25 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents lblGruppeA As DataDynamics.ActiveReports.Label
    Private WithEvents lblGruppeB As DataDynamics.ActiveReports.Label
    Private WithEvents lblGruppeC As DataDynamics.ActiveReports.Label
    Private WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox7 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox8 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox9 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox10 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox13 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox14 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox15 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox16 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox17 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox18 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox19 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox20 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox21 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox22 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox24 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox25 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox26 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox23 As DataDynamics.ActiveReports.TextBox
    Private WithEvents PageBreak1 As DataDynamics.ActiveReports.PageBreak
    Private WithEvents lblPunkt4 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape29 As DataDynamics.ActiveReports.Shape
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape30 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape31 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox30 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape32 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox31 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape33 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox32 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape34 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox33 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape35 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox34 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox35 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox36 As DataDynamics.ActiveReports.TextBox
#End Region

End Class
End Namespace
