#Region "Imports"
Option Strict Off

Imports OPUS.Data
Imports OPUS.BusinessLogic.DA
Imports System.Data.Common
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Public Module modFaktura
#Region "Constants, Variables and Properties"
#End Region

	'***************************
	'S-Delfakturautskrift
	'
	'(Skriver ut S-Delfaktura som
	'enkelfaktura: En faktura per side)
	'
	'Parametre i:
	'	Faktype:
	'		1=Delfaktura,
	'		2=Avrundingsfaktura,
	'		3=Kreditfaktura
	'	showSSN: Vis pers.nr
	'***************************
#Region "Printing"


#End Region
	'***************************
	'S-Fakturautskrift
	'(Skriver ut S-Faktura som
	'enkelfaktura: En faktura per side)
	'Parametre i:
	'	Spes:	Er spesifisert faktura
	'***************************

	''' <summary>
	''' The other overload reads the invoice from prnFaktId, so it is set before the call.
	''' </summary>
	Public Sub PrintSFaktura(ByVal FaktID As Integer, ByRef Spes As Boolean, ByRef kopia As Boolean, ByRef bShowSSN As Boolean, ByRef bank As Boolean, Optional ByRef Behdato As Boolean = False)
		prnFaktId = FaktID
		PrintSFaktura(Spes, kopia, bShowSSN, bank, Behdato, False)
	End Sub


End Module
