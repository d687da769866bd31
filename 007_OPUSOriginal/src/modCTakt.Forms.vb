' Left out: members moved unchanged out of modCTakt.vb; they wait for members of left-out code CreatePersonalNumber, PASIENT.
Imports Microsoft.Win32
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modCtakt
    ''' <summary>
    ''' Writes a LIFF envelope to "&lt;temp&gt;\&lt;handle&gt;.xml" and starts Ctakt on it. For
    ''' example, handle 1234 with temp C:\Temp gives C:\Temp\1234.xml. The same handle reuses and
    ''' overwrites the same file.
    ''' </summary>
    Public Function StartCtakt(ByVal handle As Integer, Optional ByRef Mode As Integer = 0) As Boolean
        On Error GoTo ErrorHandler
        Dim intFFSource As Short
        Dim tmpLinkFileName As String
        Dim szBuf As String

        ' Finner temp-mappe for å legge link.xmlfil
        szBuf = Space(512)
        ' GetTempPath returns the length written, or 0 on failure. Cutting after the last
        ' backslash drops the space padding left in the 512-character buffer.
        If WINApi.GetTempPath(Len(szBuf), szBuf) > 0 Then
            szBuf = Left(szBuf, InStrRev(szBuf, "\"))
            tmpLinkFileName = szBuf & CStr(handle) & ".xml"
        Else
            OPUS.UI.General.UserMessage.ShowError("Kunne ikke opprette linkfil")
            Exit Function
        End If


        intFFSource = FreeFile()
        ' LockWrite stops others writing the file while the envelope is built.
        FileOpen(intFFSource, tmpLinkFileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)


        'Oppretter ctakt filene:

        PrintLine(intFFSource, "<?xml version=""1.0"" encoding=""UTF-8""?>")
        PrintLine(intFFSource, "<Envelope LIFFVersion=""2.0"">")

        ' Only Mode 2 adds a Newcase block. Every other mode sends an empty envelope.
        Select Case Mode
            Case 2
                PrintLine(intFFSource, "<Newcase>")
                PrintLine(intFFSource, "<PatientFirstName>" & objPas.PasFNavn & "</PatientFirstName>")
                PrintLine(intFFSource, "<PatientLastName>" & objPas.PasENavn & "</PatientLastName>")
                ' With a personal number, languages 1 to 4 build the id through
                ' CreatePersonalNumber. Others use DDMMYY-number, e.g. 5 March 1980 and 12345 give
                ' 050380-12345.
                If objPas.PasPersNr <> "" Then
                    Select Case OpusLang
                        Case 1 To 4
                            PrintLine(intFFSource, "<PatientId>" & PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True) & "</PatientId>")
                        Case Else
                            PrintLine(intFFSource, "<PatientId>" & VB6.Format(objPas.PasFDato, "DDMMYY") & "-" & objPas.PasPersNr & "</PatientId>")
                    End Select
                Else
                    ' #12/30/1899# is the empty Date value, so a bare date id is written only when
                    ' a birth date is set. With neither number nor date, no PatientId is sent.
                    If objPas.PasFDato > #12/30/1899# Then
                        PrintLine(intFFSource, "<PatientId>" & VB6.Format(objPas.PasFDato, "DDMMYY") & "</PatientId>")
                    End If
                End If
                PrintLine(intFFSource, "</Newcase>")
            Case Else
        End Select

        PrintLine(intFFSource, "</Envelope>")
        ' The file is closed before Ctakt is started so the tool reads a complete file.
        FileClose(intFFSource)

        'opens the LIFF file in Ctakt:
        bq = Shell(CtaktExe() & " path=" & tmpLinkFileName & " version=2 removefiles=1", AppWinStyle.NormalFocus)
        Exit Function

ErrorHandler:
        VisErr("Ctakt.StartCtakt")
    End Function
End Module
