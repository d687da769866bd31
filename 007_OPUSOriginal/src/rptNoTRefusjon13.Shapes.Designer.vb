Imports Infragistics.Win.UltraWinGrid
Partial Public Class rptNoTRefusjon13
    Inherits DataDynamics.ActiveReports.ActiveReport



    Friend WithEvents Shape37 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape38 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape39 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape40 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Image33 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image34 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image35 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image36 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Shape31 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape32 As DataDynamics.ActiveReports.Shape
    Friend WithEvents ToothLabel As DataDynamics.ActiveReports.Label
    Friend WithEvents Label132 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label131 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label133 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label134 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label136 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape33 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape34 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape20 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape22 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Image15 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image19 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Shape9 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape10 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape18 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape19 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape21 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape23 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape24 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape25 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape26 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape27 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape28 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape29 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape30 As DataDynamics.ActiveReports.Shape
    Friend WithEvents ImageLeppeKjeveGane As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageMedTilstand As DataDynamics.ActiveReports.Picture
    Friend WithEvents Shape4 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape5 As DataDynamics.ActiveReports.Shape
    Friend WithEvents imgCopyI As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgCopyII As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblDentistPostOffice As DataDynamics.ActiveReports.Label
    Friend WithEvents Label71 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label31 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label29 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDentistTel As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCounty As DataDynamics.ActiveReports.Label
    Friend WithEvents lblSSN As DataDynamics.ActiveReports.Label
    Friend WithEvents lblIssuedBy As DataDynamics.ActiveReports.Label
    Friend WithEvents EntryDateTextLabel As DataDynamics.ActiveReports.Label
    Friend WithEvents SpecialistInitialsLabel As DataDynamics.ActiveReports.Label
    Friend WithEvents OperationTextLabel As DataDynamics.ActiveReports.Label
    Friend WithEvents KelaCodeTextLabel As DataDynamics.ActiveReports.Label
    Friend WithEvents CostTextLabel As DataDynamics.ActiveReports.Label
    Friend WithEvents CompensationTextLabel As DataDynamics.ActiveReports.Label
    Friend WithEvents Label54 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtText1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblName As DataDynamics.ActiveReports.Label
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line50 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtSumRefund As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtSumOwnRisk As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate11 As DataDynamics.ActiveReports.TextBox

End Class
