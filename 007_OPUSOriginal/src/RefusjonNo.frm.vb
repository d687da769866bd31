Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase
    Public WithEvents chkBrukFulltHon As OPUS.UI.General.OpusCheckBox
    Public WithEvents tBel As OPUS.UI.General.OpusTextBox
    ' ******************************************* GLOBALS ***************************************************
    Public DatoTid As Date
    Dim bStartup As Boolean
    Dim bSaveMode As Boolean
    Dim m_bDirekte As Boolean 'ota dirktehon nr endre
    Dim m_bTekniker As Boolean
    Dim PasProsent2 As Integer
    Private editMode As _editMode


End Class
