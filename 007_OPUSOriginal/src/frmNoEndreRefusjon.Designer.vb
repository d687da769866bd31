Partial Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase


    Public WithEvents _lblPriceType_2 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPriceType_1 As OPUS.UI.General.OpusLabel
    Public WithEvents lTimetakst As OPUS.UI.General.OpusLabel
    Public WithEvents lMin As OPUS.UI.General.OpusLabel
    Public WithEvents lblAntall As OPUS.UI.General.OpusLabel
    Public WithEvents lblTandTeknik As OPUS.UI.General.OpusLabel
    Public WithEvents fraHon As OPUS.UI.General.OpusGroupBox
    Public WithEvents cmdFinnRefTakst As OPUS.UI.General.OpusButton
    Public WithEvents chkNoArbTid As OPUS.UI.General.OpusCheckBox
    Public WithEvents Line12 As OPUS.UI.General.OpusLabel
    Public WithEvents Line11 As OPUS.UI.General.OpusLabel
    Public WithEvents Line10 As OPUS.UI.General.OpusLabel
    Public WithEvents Line8 As OPUS.UI.General.OpusLabel
    Public WithEvents Line9 As OPUS.UI.General.OpusLabel
    Public WithEvents lblRefusjon As OPUS.UI.General.OpusLabel
    Public WithEvents Line7 As OPUS.UI.General.OpusLabel
    Public WithEvents Line6 As OPUS.UI.General.OpusLabel
    Public WithEvents Line5 As OPUS.UI.General.OpusLabel
    Public WithEvents Line4 As OPUS.UI.General.OpusLabel
    Public WithEvents Line3 As OPUS.UI.General.OpusLabel
    Public WithEvents lblHonTekst As OPUS.UI.General.OpusLabel
    Public WithEvents lblHon As OPUS.UI.General.OpusLabel
    Public WithEvents lblEgenTekst As OPUS.UI.General.OpusLabel
    Public WithEvents lblRef As OPUS.UI.General.OpusLabel
    Public WithEvents lblRefTakstTekst As OPUS.UI.General.OpusLabel
    Public WithEvents Line2 As OPUS.UI.General.OpusLabel
    Public WithEvents Line1 As OPUS.UI.General.OpusLabel
    Public WithEvents lblRefTekst As OPUS.UI.General.OpusLabel
    Public WithEvents lblTakstNr As OPUS.UI.General.OpusLabel
    Public WithEvents lblEgen As OPUS.UI.General.OpusLabel
    Public WithEvents fraNoTrygdRef As OPUS.UI.General.OpusGroupBox
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblPriceType As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
