' Opens two modal forms, one for auto-read reports and one for auto-reading, and defines two
' invoice record structures. Each entry point stores a resource string in strMsg and this instance
' in objUOAutoReader, then shows its dialog. Any runtime error jumps to a handler that shows a
' message box naming the method.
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


    Public Sub OpenReports2()
        On Error GoTo OpenReports_Error

        strMsg = LoadResString(10020)
        objUOAutoReader = Me

        Dim frmReports As New frmAutoReadReports
        frmReports.ShowDialog()

        Exit Sub

OpenReports_Error:

        MsgBox(Err.Description & ", " & Err.Source & " clsUOAutoReader.OpenReports")
    End Sub

    Public Sub AutoRead2(ByVal autoReadType As BusinessLogic.Enums.AutoReadEnum)
        On Error GoTo AutoRead_Error

        strMsg = LoadResString(10020)
        objUOAutoReader = Me

        Dim f As New frmAutoRead
        ' Set before ShowDialog, which blocks, so the value is already in place while the form is
        ' open.
        f._autoReadType = autoReadType
        f.ShowDialog()

        Exit Sub

' Reports the error and does not rethrow, so callers never see the failure.
AutoRead_Error:

        MsgBox(Err.Description & ", " & Err.Source & " clsUOAutoReader.AutoRead")
    End Sub

End Class
