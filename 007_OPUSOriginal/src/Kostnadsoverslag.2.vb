Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Rallavik.BusinessLogic
Imports Opus.Global
Imports OPUS.UI.General

Partial Friend Class Kostnadsoverslag
    Inherits OPUS.UI.General.frmBase

    Dim Tot As Double
    Private ATBAmount1 As Integer
    Private ATBAmount2 As Integer

    Public WithEvents chkJr As OPUS.UI.General.OpusCheckBox
    Public WithEvents pbNy As OPUS.UI.General.OpusButton
    Public WithEvents pbEndre As OPUS.UI.General.OpusButton
    Public WithEvents pbSlett As OPUS.UI.General.OpusButton
    Public WithEvents SosKontOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents PasOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents FSelskapOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents Label3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label4 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblPrintOutHeader As OPUS.UI.General.OpusLabel
    Friend WithEvents lblPrintOutText As OPUS.UI.General.OpusLabel
    Friend WithEvents lblNotes As OPUS.UI.General.OpusLabel
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents cmdEdit As OPUS.UI.General.OpusButton
    Public WithEvents cmdGetTexts As OPUS.UI.General.OpusButton















End Class
