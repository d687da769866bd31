' Builds one command line that launches an external imaging program for the current patient
' (objPas), using the executable path and ID setting from GlbXRayLink(28). SendMessage checks the
' path, personal number, first name, last name and birth date in that order, and stops with a
' warning and -1 at the first failure. GetFormattedDate supplies the birth date in the same
' pattern that the -d argument declares.
Imports System.Text
Imports OPUS.UI.General
Imports OPUS.Global
Partial Public Class DtxStudioClinic


    Private Function GetFormattedDate(ByVal birthDate As Date) As String
        ' Gives, for example, 1987-03-05 for 5 March 1987. The -d argument in SendMessage sends
        ' this same pattern as text, so the two must change together.
        Return birthDate.ToString("yyyy-MM-dd")
    End Function


    ''' <summary>
    ''' Starts DTX Studio Clinic with UPDATE_CREATE for the current patient. Returns 0 once launched
    ''' and -1 when a check fails or WinExec fails or throws.
    ''' </summary>
    Public Function SendMessage() As Integer
        Dim strExePath As String = GlbXRayLink(28).Cmd
        Dim strIdType As String = GlbXRayLink(28).ID
        Dim blnNorway As Boolean = OpusGlobal.Instance().App.Country = OPUS.Main.OpusCountry.Norway
        Dim strPersonalNo As String = objPas.DisplayedPersonalNo
        Dim strFirstname As String = objPas.PasFNavn
        Dim strLastname As String = objPas.PasENavn
        Dim datBirthDate As Date = objPas.PasFDato
        ' Code1 passes through CStr and then CInt, so a non-numeric code throws here, before any
        ' check runs and outside the Try below.
        Dim intPatientNo As Integer = CInt(CStr(objPas.Code1))
        Dim bytSex As Byte = objPas.Sex
        Dim strGender As String
        Dim strQuote As String = """"

        If Len(strExePath) < 5 Then
            UserMessage.ShowWarning("The .exe file name and path is not correct.")
            Return -1
        End If

        Dim strPatientId As String
        Dim blnInvalidSSN As Boolean = False
        ' Norway needs at least 11 characters in the displayed personal number and every other
        ' country 12. Only the length is checked.
        If blnNorway Then
            blnInvalidSSN = Len(strPersonalNo) < 11
        Else
            blnInvalidSSN = Len(strPersonalNo) < 12
        End If

        If blnInvalidSSN Then
            UserMessage.ShowWarning("The patient SSN is not correct.")
            Return -1
        End If
        If String.IsNullOrWhiteSpace(strFirstname) Then
            UserMessage.ShowWarning("The patient must have a first name.")
            Return -1
        End If
        If String.IsNullOrWhiteSpace(strLastname) Then
            UserMessage.ShowWarning("The patient must have a last name.")
            Return -1
        End If
        If datBirthDate = Date.MinValue Then
            UserMessage.ShowWarning("The patient must have a birth date.")
            Return -1
        End If

        ' Sex code 2 maps to FEMALE and 1 to MALE. Any other value, including 0, becomes OTHER.
        If bytSex = 2 Then
            strGender = "FEMALE"
        ElseIf bytSex = 1 Then
            strGender = "MALE"
        Else
            strGender = "OTHER"
        End If

        ' With the PersNr setting the personal number identifies the patient; otherwise the
        ' numeric patient code does.
        If strIdType = "PersNr" Then
            strPatientId = strPersonalNo
        Else
            strPatientId = intPatientNo.ToString()
        End If
        ' Double quotes are removed because every argument is wrapped in quotes below; A"B becomes
        ' AB.
        strPatientId = strPatientId.Replace(strQuote, "")
        strFirstname = strFirstname.Replace(strQuote, "")
        strLastname = strLastname.Replace(strQuote, "")

        Dim sbCommand As New StringBuilder()
        sbCommand.Append(strQuote & strExePath & strQuote & " -c " & strQuote & "UPDATE_CREATE" & strQuote)
        sbCommand.Append(" -r " & strQuote & strPatientId & strQuote)
        sbCommand.Append(" -f " & strQuote & strFirstname & strQuote)
        sbCommand.Append(" -l " & strQuote & strLastname & strQuote)
        sbCommand.Append(" -b " & strQuote & GetFormattedDate(datBirthDate) & strQuote)
        sbCommand.Append(" -d " & strQuote & "yyyy-MM-dd" & strQuote)
        sbCommand.Append(" -g " & strQuote & strGender & strQuote)
        ' The same patient ID is sent twice, after -r and after -i.
        sbCommand.Append(" -i " & strQuote & strPatientId & strQuote)

        Try
            ' WinExec returns a value above 31 on success. A lower value gives a warning and -1;
            ' an exception gives -1 with no message.
            If WINApi.WinExec(sbCommand.ToString(), 9) <= 31 Then
                UserMessage.ShowWarning("DTX Studio Clinic could not be started.")
                Return -1
            End If
        Catch ex As Exception
            Return -1
        End Try

        Return 0
    End Function
End Class
