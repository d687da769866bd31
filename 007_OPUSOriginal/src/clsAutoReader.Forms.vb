Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of clsAutoReader.vb; they wait for members of left-out code CreateInterestInvoice.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: AutoReader_CreateInterestInvoice2: BC30332 Value of type 'clsUOAutoReader.InterestInvoice2()' cannot be converted to 'clsUOAutoReader.InterestInvoice2()' because 'clsUOAutoRea.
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

Partial Class clsAutoReader
	''' <summary>
	''' The received array and True are passed on unchanged to CreateInterestInvoice.
	''' </summary>
	Private Sub AutoReader_CreateInterestInvoice2(ByRef arrBet() As Rallavik.AutoReader.clsUOAutoReader.InterestInvoice2)
		On Error Resume Next
		Call CreateInterestInvoice(True, arrBet)
		Exit Sub
LocalErr: 
           Call UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description & " AutoReader_CreateInterestInvoice")
	End Sub
End Class
