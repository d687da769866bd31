' Shows error messages to the user. DigoraErr maps a fixed set of code strings to resource texts,
' and VisErr either builds a message from the global Err object or forwards an exception to an
' ErrorHandler. The overloads that take a form use ErrorHandler's form constructor; the rest
' construct it with True. The VisErr overload that takes a module name must run while Err still
' holds the failing statement's error, before it is cleared.
Imports OPUS.UI.General
Module ErrMod

    ''' <summary>
    ''' Each recognised code shows one resource message and returns; any other string shows nothing.
    ''' </summary>
    Public Sub DigoraErr(ByVal Feil As String)
        If Feil = "999" Then
            UserMessage.ShowError(LoadResString(421))
            Exit Sub
        End If
        If Feil = "998" Then
            UserMessage.ShowError(LoadResString(422))
            Exit Sub
        End If
        If Feil = "997" Then
            UserMessage.ShowError(LoadResString(423))
            Exit Sub
        End If
        If Feil = "989" Then
            UserMessage.ShowError(LoadResString(424))
            Exit Sub
        End If
        If Feil = "987" Then
            UserMessage.ShowError(LoadResString(426) & vbCrLf & LoadResString(427) & vbCrLf & LoadResString(428))
            Exit Sub
        End If
        If Feil = "979" Then
            UserMessage.ShowError(LoadResString(429))
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Shown as information rather than as an error.
    ''' </summary>
    Sub VisErrFortsett()
        UserMessage.ShowInformation(LoadResString(430))
    End Sub
    Sub VisErr(ByVal Modul As String)
        Dim errMsg As String
        Dim myErr As New ErrorHandler(True)
        ' Restores the default cursor before reporting, so any wait cursor set by the failing code
        ' is cleared.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        errMsg = LoadResString(431) & vbCrLf

        If Modul <> "" Then
            errMsg = errMsg & vbCrLf & Modul & vbCrLf
        End If

        errMsg = errMsg & vbCrLf & "Run-time error " _
        & CStr(Err.Number) & ": " & Err.Description & vbCrLf _
        & vbCrLf & LoadResString(432)
        ' Four specific Err.Number values get an extra block of resource lines appended; other
        ' numbers get only the generic text.
        If Err.Number = 482 Then
            errMsg = errMsg & vbCrLf & vbCrLf & LoadResString(433) & vbCrLf & LoadResString(434) & vbCrLf & LoadResString(435)
        ElseIf Err.Number = 76 Then
            errMsg = errMsg & vbCrLf & vbCrLf & LoadResString(433) & vbCrLf & LoadResString(437) & vbCrLf & LoadResString(435)
        ElseIf Err.Number = 70 Then
            errMsg = errMsg & vbCrLf & vbCrLf & LoadResString(433) & vbCrLf & LoadResString(438) & vbCrLf & LoadResString(435)
        ElseIf Err.Number = 3356 Then
            errMsg = errMsg & vbCrLf & vbCrLf & LoadResString(433) & vbCrLf & LoadResString(439) & vbCrLf & LoadResString(435)
        End If

        ' The assembled text is wrapped in a general OpusException, so the ErrorHandler receives
        ' it like any other exception.
        myErr.Process(New OPUS.General.OpusException(errMsg, OPUS.General.OpusExceptionType.General, OPUS.General.OpusExceptionSubType.None))


    End Sub

    Sub VisErr(ByVal ex As Exception)
        Dim myErr As New ErrorHandler(True)
        myErr.Process(ex)
    End Sub

    Sub VisErr(ByVal ex As Exception, ByVal msg As String)
        Dim myErr As New ErrorHandler(True)
        myErr.Process(ex, msg)
    End Sub

    Sub VisErr(ByVal form As System.Windows.Forms.Form, ByVal ex As Exception)
        Dim myErr As New ErrorHandler(form)
        myErr.Process(ex)
    End Sub

    Sub VisErr(ByVal form As System.Windows.Forms.Form, ByVal ex As Exception, ByVal msg As String)
        Dim myErr As New ErrorHandler(form)
        myErr.Process(ex, msg)
    End Sub

    Sub VisErr(ByVal form As System.Windows.Forms.Form, ByVal ex As Exception, ByVal msg As String, ByVal showErrorMessage As Boolean)
        Dim myErr As New ErrorHandler(form)
        ' Only showErrorMessage comes from the caller; severity is fixed at Error and the
        ' remaining flags are fixed values.
        myErr.Process(form, ex, msg, OPUS.General.Severity.Error, True, showErrorMessage, True, True, True, "")
    End Sub

    Sub ErrFantIkke()
        ' Four resource lines are joined with line breaks into one error message.
        UserMessage.ShowError(LoadResString(442) & vbCrLf & LoadResString(443) & vbCrLf & LoadResString(444) & vbCrLf & LoadResString(445))
    End Sub

End Module
