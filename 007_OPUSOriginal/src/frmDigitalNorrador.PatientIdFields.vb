Imports OPUS.Global
Imports OPUS.Global.OpusGlobal
Imports OPUS.Crypto
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.DA
Imports System.Text
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmDigitalNorrador
	Inherits OPUS.UI.General.frmBase
	
    ''' <summary>
    ''' Turned off briefly while a patient ID option is being reverted, so the revert does not ask
    ''' again.
    ''' </summary>
    Private _showPatientIdChangeWarning As Boolean


	Friend WithEvents _optPasID_0 As OPUS.UI.General.OpusRadioButton

	'kopier XRay-settings til utvalgte rader i data-tabellen

    'kopierer XRay-settings til nåværende hukommelse fra valgt maskin

    ' If user changes pasId setting on IKA or Vix from no check to check or reverse, an extra information message will appear.
	


End Class
