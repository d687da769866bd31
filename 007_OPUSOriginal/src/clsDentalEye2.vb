' Sends the current patient in objPas to the DentalEye imaging program through the late-bound
' DELink.Appl COM object and asks it to show that patient. SendMessage drives the flow: it may
' launch DentalEye, checks that its process is running, and copies patient fields into
' module-level strings with getPatientInfo. It then searches for the patient, creates or updates
' them, and displays them. Every step reads and writes these shared fields, so getPatientInfo must
' run before the DELink calls. The code treats a DELink result of 1 as success.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Module clsDentalEye2

    ''' <summary>
    ''' Created once by LaunchDentalEye and reused by later calls.
    ''' </summary>
    Private DE As Object
    Private lret As Long
    Private deOptions As Integer
    Private strID As String = ""
    Private strFamilyName As String = ""
    Private strFirstName As String = ""
    Private strBirthDate As String = ""
    Private strAddress As String = ""
    Private strHomePhone As String = ""
    Private strWorkPhone As String = ""
    Private strCellPhone As String = ""
    Private strEmail1 As String = ""
    Private strSex As String = ""

    ''' <summary>
    ''' Returns 1 on early stops, such as "X" with no live DentalEye or a failed launch, and 0 once
    ''' the running check passes. With "X" the patient sync is skipped and only DisplayPatient runs.
    ''' </summary>
    Public Function SendMessage(ByVal handle As Integer, ByVal manualStart As Boolean, Optional ByVal strArg As String = "") As Short
        lret = 1

        If strArg = "X" Then
            If DE Is Nothing OrElse Not IsDentalEyeRunning() Then
                Return lret
            End If
        End If

        ' When manualStart is True, no launch is attempted and DentalEye is expected to be open
        ' already.
        If Not manualStart AndAlso LaunchDentalEye() <> 1 Then
            Return lret
        End If

        If Not IsDentalEyeRunning() Then
            lret = 0
            Return lret
        End If

        strID = ""
        ' Passed to ShowPatientEx: 2 for a background change, otherwise 1.
        deOptions = 1

        If strArg = "BackgroundChange" Then
            deOptions = 2
        End If

        If strArg <> "X" Then

            If getPatientInfo() <> 1 Then Return lret

            lret = SearchPatient()
            ' A search result of 0 means no match or no ID, 1 means found, and any other value is
            ' a DentalEye error code.
            Select Case lret
                Case 0
                    lret = CreatePatient()
                    If lret <> 1 Then
                        UserMessage.ShowError("Failed to create patient")
                    End If
                Case 1
                    ' Reloads the fields from objPas so that UpdatePatient sends the record's
                    ' values rather than whatever the search call left in them.
                    If getPatientInfo() <> 1 Then Return lret
                    lret = UpdatePatient()
                    If lret <> 1 Then
                        UserMessage.ShowError("Failed to update patient")
                    End If
                Case Else
                    UserMessage.ShowError("Failed while searching patient, DentalEye returned code: " & lret)
            End Select

        End If
        ' Display runs even after a failed create or update, and the caller still gets 0.
        lret = DisplayPatient()
        Return 0
    End Function

    Private Function IsDentalEyeRunning() As Boolean
        'Check for processes running (Avoid use of Try Catch that hides some errors...):
        Return Process.GetProcesses().Any(Function(p) p.ProcessName.Contains("DentalEye"))
    End Function

    Private Function LaunchDentalEye() As Long
        Dim strIniFName, DelinkIniInfo As String

        strIniFName = ""
        DelinkIniInfo = ""

        If DE Is Nothing Then
            DE = CreateObject("DELink.Appl")
        End If

        ' InitApplication is called with empty ini arguments on every non-manual send, even when
        ' DE already exists.
        lret = DE.InitApplication(strIniFName, DelinkIniInfo)

        If lret <> 1 Then
            UserMessage.ShowError("Failed to start DentalEye")
        End If

        Return lret
    End Function

    Private Function SearchPatient() As Long
        lret = 0
        ' With an empty ID no search is made and 0 comes back, which SendMessage treats as "not
        ' found".
        If strID <> "" Then
            lret = DE.FindPatient(strID, strFirstName, strFamilyName)
        End If
        Return lret
    End Function

    Private Function ValidatePatientName() As Boolean
        ' At least one name is required; otherwise create and update return 0 without calling
        ' DentalEye.
        Return (strFirstName <> "" OrElse strFamilyName <> "")
    End Function

    Private Function CreatePatient() As Long
        lret = 0
        If ValidatePatientName() Then
            lret = DE.AddPatient(strID, strFirstName, strFamilyName, strSex, strAddress, strHomePhone, strWorkPhone, strCellPhone, strEmail1, strBirthDate, "")
            If lret <> 1 Then
                UserMessage.ShowError("Failed to add patient, error code: " & lret)
            End If
        End If
        Return lret
    End Function

    Private Function UpdatePatient() As Long
        lret = 0
        If ValidatePatientName() Then
            lret = DE.ChangePatient(strID, strFirstName, strFamilyName, strSex, strAddress, strHomePhone, strWorkPhone, strCellPhone, strEmail1, strBirthDate, "")
            If lret <> 1 Then
                UserMessage.ShowError("Failed to change patient, error code: " & lret)
            End If
        End If
        Return lret
    End Function

    Private Function DisplayPatient() As Long
        ' Send patientID to DentalEye
        lret = DE.ShowPatientEx(strID, deOptions)
        If lret <> 1 Then
            UserMessage.ShowError("Failed to show patient, error code: " & lret)
        End If
        Return lret
    End Function

    Private Function getPatientInfo() As Long
        Dim strAddr2, strPostSted As String
        strAddr2 = ""
        strPostSted = ""

        Dim strPostNr As String
        strPostNr = ""

        strFamilyName = objPas.PasENavn
        strFirstName = objPas.PasFNavn
        ' "Short Date" follows the current culture's date format.
        strBirthDate = VB6.Format(objPas.PasFDato, "Short Date")
        strAddress = objPas.PasAdr1
        strAddr2 = objPas.PasAdr2
        strPostNr = objPas.PasPostNr
        strPostSted = objPas.PasPostSted

        If strAddr2 <> "" Then
            strAddress = strAddress & vbCrLf & strAddr2
        End If

        ' The postal line is always appended. For example, "Main St 1", an empty Adr2, "0150" and
        ' "Drabevik" give "Main St 1" CRLF "0150 Drabevik".
        strAddress = strAddress & vbCrLf & strPostNr & " " & strPostSted

        strHomePhone = objPas.PasTlfPrivat
        strWorkPhone = objPas.PasTlfArbeid
        strCellPhone = objPas.PhoneMobile
        strEmail1 = objPas.Email

        ' Sex
        Select Case objPas.Sex
            Case 1
                strSex = "M"
            Case 2
                strSex = "F"
            Case Else
                strSex = ""
        End Select

        ' generate ID
        Select Case OpusLang
            Case 1 ' Norwegian
                ' Date.FromOADate(0) (30 Dec 1899) marks an unset birthdate here.
                If objPas.PasFDato = Date.FromOADate(0) Or objPas.PasPersNr = "" Then
                    ' Error if missing birthdate or fodselsnr
                    UserMessage.ShowError("Unable to format Social Security number, bad date format or missing personal number.")
                    Return 0
                End If
                ' For example, a birthdate of 5 Mar 1984 and a PasPersNr of "12345" give
                ' "840305-12345".
                strID = VB6.Format(objPas.PasFDato, "YYMMDD") & "-" & objPas.PasPersNr

            Case Else
                ' Fallback is to send the Opus ID
                ' We must avoid sending empty ID, could have various side effects
                strID = objPas.Code1

        End Select

        Return 1

    End Function
End Module
