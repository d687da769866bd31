Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.UI.Main

<System.Runtime.InteropServices.ProgId("clsUOAutoReader_NET.clsUOAutoReader")> Partial Public Class clsUOAutoReader

	'Create structures
    Structure InterestInvoice
        Dim lngBetID As Integer
        Dim lngPID As Integer
        Dim lngBID As Integer
        Dim lngRID As Integer
        Dim lngInvoiceID As Integer
    End Structure
	''' <summary>
	''' Same fields as InterestInvoice plus a journal ID.
	''' </summary>
	Structure InterestInvoice2
        Dim lngBetID As Integer
        Dim lngPID As Integer
        Dim lngBID As Integer
        Dim lngRID As Integer
        Dim lngInvoiceID As Integer
        Dim lngJournalID As Integer
    End Structure



    Public Sub RaiseEventCreateInvoice(ByRef arrBet() As InterestInvoice)

    End Sub


End Class
