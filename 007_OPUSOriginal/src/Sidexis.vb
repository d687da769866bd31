' Appends the currently open patient to the exchange file that Sidexis reads, then brings Sidexis
' to the front or starts it. SendMessage reads the patient from objPas and its paths, station and
' ID choice from entry 4 of GlbXRayLink. It builds two null-separated records, encodes them, and
' writes each behind a two-byte length prefix. GetIDForSidexis picks the patient ID when the
' replacement setting is on, and may ask the user first. SendMessage returns 1 after a send and 0
' when nothing is sent.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General


Module Sidexis
    Const MaxLenName As Short = 32

    Const MaxLenIndex As Short = 20

    Const MaxLenDentist As Short = 12

    Const MaxLenOrder As Short = 10

    Const MaxLenImgNum As Short = 10

    Const MaxLenPersonInCharge As Short = 12

    Const MaxLenStation As Short = 20

    Const AutoSelectPatient As String = "A"

    Const Information_Renamed As String = "I"

    Const NewPatient As String = "N"

    Const UpdatePatient As String = "U"

    Const XRayImage As String = "X"

    Public Function SendMessage() As Short
        ' Sender har åpen pasient,
        ' Sidexis er aktiv, låste en ny pasient
        Dim FileHandle As Short
        Dim SMLFileLength As Integer
        Dim SidexisDB As String
        Dim SidexisCmd As String
        Dim SMLSurName As String
        Dim SMLFirstName As String
        Dim SMLBir As String
        Dim SMLPatNum As String
        Dim SMLImgNum As String
        Dim SMLDir As String
        Dim SMLSex As New VB6.FixedLengthString(1)
        Dim SMLPick As String
        Dim SMLDentist As String
        Dim SMLStation As String
        Dim SMLInstrument As String
        Dim SMLWriteDate As New VB6.FixedLengthString(10)
        Dim SMLWriteTime As New VB6.FixedLengthString(8)
        Dim SMLGUID As String
        Dim SMLPersonInCharge As String
        Dim SMLLabDir As String
        Dim SMLOrderNum As String
        Dim SidexisInfo As String
        Dim SidexisLogin As String
        Dim utfDataInfo As Byte()
        Dim utfDataLogin As Byte()
        Dim utfDataInfoBytes As Byte()
        Dim utfDataLoginBytes As Byte()
        Dim utfDataInfoLength As Int16
        Dim utfDataLoginLength As Int16
        Dim tempFile As IO.FileStream
        ' With no open patient the body is skipped and the function returns its default value of
        ' 0.
        If GLBPID > 0 Then
            SidexisCmd = GlbXRayLink(4).Cmd
            SidexisDB = GlbXRayLink(4).DB
            SMLSurName = objPas.PasENavn
            SMLFirstName = objPas.PasFNavn
            ' If the birth date is DBNull, SMLBir stays Nothing and & concatenates it as an empty
            ' field.
            If Not IsDBNull(objPas.PasFDato) Then
                SMLBir = VB6.Format(objPas.PasFDato, "dd.mm.yyyy")
            End If
            SMLPatNum = objPas.Code1
            'Tannlegekontoret ønsker ikke å se alle personnummerene til pasienten, derfor prøver vi å finne et annet ID
            If OpusLang = LanguageCode.Norsk Then
                If GlbXRayLink(4).ID = "PersNr" Then
                    SMLPatNum = PersonalNumber(OpusLang, True, True)
                End If
            End If

            Dim settings = New Global.OPUS.Global.OpusSetting(False)
            ' When this setting is on, the ID chosen here replaces the one set above. An empty
            ' result ends the call with 0 before the file is opened.
            Dim SidexisUseMissingSocialSecurityIDReplacement = CBool(settings.GetSetting(9000, 33))
            If SidexisUseMissingSocialSecurityIDReplacement Then
                Dim SidexisUseCustomerNoWhenFullSSNIsMissing = CBool(settings.GetSetting(9000, 34))

                SMLPatNum = GetIDForSidexis(SidexisUseCustomerNoWhenFullSSNIsMissing)
                If SMLPatNum = "" Then Return 0
            End If

            ' A Sex value other than 1 or 2 leaves SMLSex at its initial value.
            Select Case objPas.Sex
                Case 1
                    SMLSex.Value = "M"
                Case 2
                    SMLSex.Value = "F"
            End Select
            SMLImgNum = ""
            SMLStation = GlbXRayLink(4).Stn
            ' The fixed lengths match the formats exactly: "dd.mm.yyyy" is 10 characters and
            ' "hh:mm:ss" is 8.
            SMLWriteDate.Value = VB6.Format(Now, "dd.mm.yyyy")
            SMLWriteTime.Value = VB6.Format(Now, "hh:mm:ss")
            SMLGUID = ""
            SMLLabDir = ""
            SMLOrderNum = "0"

            ' Each Norwegian letter in the names is swapped for a fixed Chr code before encoding.
            ' The other fields get no such mapping.
            SMLSurName = Replace(SMLSurName, "Æ", Chr(146))
            SMLSurName = Replace(SMLSurName, "Ø", Chr(157))
            SMLSurName = Replace(SMLSurName, "Å", Chr(143))

            SMLSurName = Replace(SMLSurName, "æ", Chr(145))
            SMLSurName = Replace(SMLSurName, "ø", Chr(155))
            SMLSurName = Replace(SMLSurName, "å", Chr(134))

            SMLFirstName = Replace(SMLFirstName, "Æ", Chr(146))
            SMLFirstName = Replace(SMLFirstName, "Ø", Chr(157))
            SMLFirstName = Replace(SMLFirstName, "Å", Chr(143))

            SMLFirstName = Replace(SMLFirstName, "æ", Chr(145))
            SMLFirstName = Replace(SMLFirstName, "ø", Chr(155))
            SMLFirstName = Replace(SMLFirstName, "å", Chr(134))

            ' Both records end with a null and then CRLF. The variable names are crossed:
            ' utfDataInfo holds this "N" record and utfDataLogin holds the "A" record, so the "N"
            ' record is written first.
            SidexisLogin = "N" & vbNullChar & SMLSurName & vbNullChar & SMLFirstName & vbNullChar & SMLBir & vbNullChar & SMLPatNum & vbNullChar & SMLSex.Value & vbNullChar & SMLImgNum & vbNullChar & SMLGUID & vbNullChar & SMLLabDir & vbNullChar & vbCrLf
            SidexisInfo = "A" & vbNullChar & SMLSurName & vbNullChar & SMLFirstName & vbNullChar & SMLBir & vbNullChar & SMLPatNum & vbNullChar & SMLStation & vbNullChar & SMLWriteDate.Value & vbNullChar & SMLWriteTime.Value & vbNullChar & SMLGUID & vbNullChar & SMLLabDir & vbNullChar & SMLOrderNum & vbNullChar & vbCrLf

            utfDataInfo = System.Text.Encoding.Default.GetBytes(SidexisLogin)
            utfDataLogin = System.Text.Encoding.Default.GetBytes(SidexisInfo)

            ' The prefix counts the record bytes plus the two prefix bytes themselves, so a
            ' 40-byte record gets the prefix 42. A record over 32765 bytes overflows Int16 and
            ' throws.
            utfDataInfoLength = utfDataInfo.Length + 2
            utfDataLoginLength = utfDataLogin.Length + 2

            ' BitConverter gives the two Int16 bytes in the machine's byte order.
            utfDataInfoBytes = BitConverter.GetBytes(utfDataInfoLength)
            utfDataLoginBytes = BitConverter.GetBytes(utfDataLoginLength)

            FileHandle = FreeFile()
            ' Binary mode creates the file if it is missing. LockWrite stops other processes from
            ' writing to it while it is open.
            FileOpen(FileHandle, SidexisDB, OpenMode.Binary, OpenAccess.Write, OpenShare.LockWrite)
            Try
            SMLFileLength = LOF(FileHandle)

            ' Binary positions start at 1, so seeking to length + 1 appends after the existing
            ' data. An empty file is written from the start.
            If SMLFileLength > 0 Then
                Seek(FileHandle, SMLFileLength + 1)
            End If
            ' The write order is the "N" prefix, the "N" record, the "A" prefix, then the "A"
            ' record.
            FilePut(FileHandle, utfDataInfoBytes)
            FilePut(FileHandle, utfDataInfo)
            FilePut(FileHandle, utfDataLoginBytes)
            FilePut(FileHandle, utfDataLogin)

            Finally
            ' The handle is closed even if a write throws. The exception still propagates, which
            ' skips the activation step and the return of 1.
            FileClose(FileHandle)
            End Try

            ' AppActivate raises an error when no SIDEXIS window is found, and only then is
            ' the program started.
            Try
                AppActivate("SIDEXIS")
            Catch
                ' 9 is the Win32 show-command that restores the window.
                WinExec(SidexisCmd, 9)
            End Try
            SendMessage = 1
        End If

    End Function

    ''' <summary>Get the ID that is to be passed to Sidexis</summary>
    ''' <param name="settingUseCustomerNoWhenFullSSNIsMissing">Is "Use Customer No When Full SS# is missing" setting activated?</param>
    ''' <remarks></remarks>
    Private Function GetIDForSidexis(ByVal settingUseCustomerNoWhenFullSSNIsMissing As Boolean) As String
        ' The full personal number is used only when the link's ID type is "PersNr"; otherwise the
        ' customer code is sent. A blank number yields Code1 only if the setting is on and the
        ' user answers Yes. Any other path returns "", which makes SendMessage stop with 0.
        If GlbXRayLink(4).ID = "PersNr" Then
            If String.IsNullOrWhiteSpace(objPas.PasPersNr) Then
                If settingUseCustomerNoWhenFullSSNIsMissing Then
                    If UserMessage.ShowQuestion(ProjectResources.Sidexis_QuestionIncompleteSSN) = DialogResult.Yes Then
                        Return objPas.Code1
                    Else
                        Return ""
                    End If
                Else
                    UserMessage.ShowWarning(ProjectResources.Sidexis_WarningIncompleteSSN)
                    Return ""
                End If
            End If
            Return objPas.DisplayedPersonalNo
        End If
        Return objPas.Code1
    End Function

End Module
