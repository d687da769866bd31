' Left out: members moved unchanged out of modTestFile.vb; they wait for the forms/reports frmCreateTestFile (issues 14, 15).
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: CreatePaymentFile: BC30002 Type 'frmCreateTestFile' is not defined.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modTestFile
    Public Sub CreatePaymentFile()
        ' creates a file with records similar with those given from the association for payment
        On Error GoTo ERR_CreateFile
        Dim F As New frmCreateTestFile
        Dim strPath As String

        ' The three module values are read after the dialog closes and passed to the chosen
        ' writer.
        F.ShowDialog()
        strPath = GetPath(intCreateSystem)
        ' Cancel returns an empty string, and the error path returns Nothing, which VB compares
        ' equal to "". Either way no file is created.
        If strPath = "" Then Exit Sub

        ' System 3, or any value not listed, writes nothing even though a path was chosen.
        Select Case intCreateSystem
            Case 1
                CreateDKBS(strPath, lngCreateCreditorNr, intCreateTop)
            Case 2
                CreateDKFI(strPath, lngCreateCreditorNr, intCreateTop)
            Case 4
                CreateSEPostGiro(strPath, lngCreateCreditorNr, intCreateTop)
            Case 5
                CreateSEBankGiro(strPath, lngCreateCreditorNr, intCreateTop)
            Case 6
                CreateNBBS(strPath, lngCreateCreditorNr, intCreateTop)
        End Select
        Exit Sub

ERR_CreateFile:
        ' Errors raised inside the writer subs also land here, because those subs have no handler
        ' of their own.
        MsgBox(Err.Number & " " & Err.Description & " frmAutoRead: CreatePaymentFile")
    End Sub
End Module
