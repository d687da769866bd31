' Holds an AutoReader object, created in the constructor and kept in a WithEvents field, and
' passes the interest-invoice data from its CreateInterestInvoice2 event on to
' CreateInterestInvoice.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Global
Imports OPUS.UXL
Imports System.Web
Imports System.Web.HttpUtility
Imports ADODB
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports System.Drawing.Pen

Imports OPUS.Original.XLApp

Partial Friend Class clsAutoReader
	
	Private WithEvents AutoReader As Rallavik.AutoReader.clsUOAutoReader
	
	
	Private Sub Class_Initialize_Renamed()
		AutoReader = New Rallavik.AutoReader.clsUOAutoReader
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		AutoReader = Nothing
	End Sub
	''' <summary>
	''' Passes True and the received array on unchanged; any error there is caught and shown with
	''' its number, description and this handler's name instead of reaching the AutoReader.
	''' </summary>
	Private Sub AutoReader_CreateInterestInvoice2(ByRef arrBet() As Rallavik.AutoReader.clsUOAutoReader.InterestInvoice2)
		On Error GoTo LocalErr
		Call CreateInterestInvoice(True, arrBet)
		Exit Sub
LocalErr: 
           Call UserMessage.ShowError(Nothing, CStr(Err.Number) & " " & Err.Description & " AutoReader_CreateInterestInvoice")
	End Sub

End Class
