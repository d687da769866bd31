Partial Friend Class frmTrygdRef
    Inherits OPUS.UI.General.frmBase

    Public WithEvents NestePB As OPUS.UI.General.OpusButton
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents VRefLst As OPUS.UI.General.OpusListBox
    Public WithEvents cmdGet As OPUS.UI.General.OpusButton
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents Label3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label12 As OPUS.UI.General.OpusLabel
    Public WithEvents Label11 As OPUS.UI.General.OpusLabel
    Public WithEvents Label10 As OPUS.UI.General.OpusLabel
    Public WithEvents Label6 As OPUS.UI.General.OpusLabel
    Public WithEvents lnavn As OPUS.UI.General.OpusLabel
    Public WithEvents lPoststed As OPUS.UI.General.OpusLabel
    Public WithEvents lPostnr As OPUS.UI.General.OpusLabel
    Public WithEvents lAdr1 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label9_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label8_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label7_0 As OPUS.UI.General.OpusLabel
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents Label5 As OPUS.UI.General.OpusLabel
    Public WithEvents Label4 As OPUS.UI.General.OpusLabel
    Public WithEvents lAdr2 As OPUS.UI.General.OpusLabel
    Friend WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents Label7 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label8 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents Label9 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
