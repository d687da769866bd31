Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of clsUOAutoReader.vb; they wait for the forms/reports frmAutoRead, frmAutoReadReports (issues 14, 15); members of left-out code CreateInterestInvoice.
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: AutoRead2: BC30002 Type 'frmAutoRead' is not defined; OpenReports2: BC30002 Type 'frmAutoReadReports' is not defined; RaiseEventCreateInvoice2: BC30456 'CreateInterestInvoice' is not a member of 'modFaktura'.
Imports OPUS.UI.General
Imports OPUS.UI.Main

Partial Class clsUOAutoReader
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

    ''' <summary>
    ''' Errors are shown in a message box and not raised, so the caller never learns that the form
    ''' failed.
    ''' </summary>
    Public Sub AutoRead2(ByVal autoReadType As BusinessLogic.Enums.AutoReadEnum)
        On Error GoTo AutoRead_Error

        strMsg = LoadResString(10020)
        objUOAutoReader = Me

        Dim f As New frmAutoRead
        ' Set before ShowDialog, which blocks until the form closes, so the read type is in place
        ' when the form loads.
        f._autoReadType = autoReadType
        f.ShowDialog()

        Exit Sub

AutoRead_Error:

        MsgBox(Err.Description & ", " & Err.Source & " clsUOAutoReader.AutoRead")
    End Sub

    Public Sub RaiseEventCreateInvoice2(ByRef arrBet() As InterestInvoice2)

        ' The report is always shown for this path.
        Dim showReport As Boolean = True
        'Call function in modFaktura
        modFaktura.CreateInterestInvoice(showReport, arrBet)

    End Sub
End Class
