' Left out: members moved unchanged out of Service.vb; they need what stands nowhere in the build: ExportDGXL, GetAutoReadSettings, PayTerminalState.opusPayTerminal_ConnectedConcrete, Public Function MakeDate, SkrivNoTrygdRegnOrto, opusPayTerminalResult.opusPayResult_Successful (see the project file).
Imports Microsoft.VisualBasic.Compatibility

Partial Class Service
    Sub ExportDG() Implements BusinessLogic.Interfaces.IClassicService.ExportDG
        Try
            ExportDGXL()
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Sub

    Sub PrintIA050616() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050616
        SkrivNoTrygdRegnOrto(0, True)
    End Sub

    ''' <summary>
    ''' Only loadType 3, 4 and 6 have checks, and every other type is allowed. For loadType 3, an
    ''' OpusLang other than 0 or 1 leaves the result False.
    ''' </summary>
    Function OKToOpenBalance(ByVal loadType As Short) As Boolean Implements BusinessLogic.Interfaces.IClassicService.OKToOpenBalance
        On Error GoTo ErrorHandler
        Dim CheckOK As Boolean = False


        Select Case loadType
            Case 3 'Ingående saldo
                Select Case OpusLang
                    Case 0 'Frisk
                        CheckOK = True
                    Case 1
                        Dim StartOnly As Boolean = False
                        Dim Reason As Short = 0
                        If SlutBehOK(StartOnly, Reason) Then
                            CheckOK = True
                        Else
                            UI.General.UserMessage.ShowInformation(LoadResString(2498))
                        End If

                End Select

            Case 4 'Ingående högkostnadsskydd
                'Kontrollerar om pasienten är över 65 år
                If DateDiff("d", Date.Now, DateAdd("YYYY", 65, MakeDate(Year(objPas.PasFDato)))) < 0 Then
                    ' Answering Yes continues with the opening. Only No stops it.
                    If Val(MsgBox("Patienten är över 65 år." & vbCrLf & "Vid behandling med fördelning 'Ä' ska alternativet 'Ingående högkostnadsskydd 65+' användas." & vbCrLf & "Vill du fortsätta?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation)) = MsgBoxResult.No Then
                        Return False
                    End If
                    CheckOK = True
                Else
                    CheckOK = True
                End If


            Case 6 'Ingående karensbelopp
                'Kontrollerar om pasienten är under 65 år
                If DateDiff("d", Date.Now, DateAdd("YYYY", 65, MakeDate(Year(objPas.PasFDato)))) > 0 Then
                    If UI.General.UserMessage.ShowWarningQuestion("Patienten är inte 65 år." & vbCrLf & "Vid all behandling ska alternativet 'Ingående karensbelopp' användas." & vbCrLf & "Vill du fortsätta?", MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Return False
                    End If
                    CheckOK = True
                Else
                    CheckOK = True
                End If


            Case Else
                CheckOK = True

        End Select

        Return CheckOK

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

    ''' <summary>
    ''' Returns Nothing for legacy POSPay/Spectra clients and when no terminal is configured. A
    ''' newly created and opened terminal is returned only for other types, and only when
    ''' activeBusinessChanged is True.
    ''' </summary>
    <Obsolete("Obsolete due to scenario #3730 (OPUS 7.1)")> _
    Function ConnectPayTerminal(ByVal activeBusinessChanged As Boolean, ByRef currentTerminal As BusinessLogic.Entities.PayTerminal) As BusinessLogic.Entities.PayTerminal Implements BusinessLogic.Interfaces.IClassicService.ConnectPayTerminal
        Dim retVal As BusinessLogic.Entities.PayTerminal = Nothing

        Try

            ' FindPayTerminal can also insert terminal rows and clear the registry client setting,
            ' so this call has side effects beyond the lookup.
            Dim typeProg As String = FindPayTerminal() 'fn uses LinkFields - which also is checked.
            If typeProg = "POSPay" Or typeProg = "Spectra" Then
                If pp Is Nothing Then
                    ' TestCAT runs only while pp is Nothing. In both cases this branch returns
                    ' Nothing.
                    TestCAT(typeProg)
                    retVal = Nothing ' this is used to indicate to the UI that an old type of pay term is connected
                End If

            ElseIf typeProg = "None" Or typeProg = "" Then
                retVal = Nothing ' used to indicate that there is no pay term or an old type of pay term connected
            Else

                ' With an unchanged business, the result is Nothing and the current terminal is
                ' left as it is.
                If activeBusinessChanged Then
                    ' Close current pay terminal
                    If Not currentTerminal Is Nothing Then
                        ' Only a terminal in the connected state is closed. In any other state it
                        ' is just dropped.
                        If currentTerminal.State = BusinessLogic.Entities.PayTerminalBase.PayTerminalState.opusPayTerminal_ConnectedConcrete Then
                            currentTerminal.Close()
                        End If
                        ' currentTerminal is ByRef, so clearing it also clears the caller's
                        ' reference, together with the shared objPayTerminal.
                        currentTerminal = Nothing
                        objPayTerminal = Nothing
                    End If
                    ' Create new pay terminal. This is done as a common function in  BusinessLogic.Controllers.PayTerminalController.CreatePayTerminal
                    retVal = BusinessLogic.Controllers.PayTerminalController.CreatePayTerminal([Global].OpusGlobal.Instance.ActiveBusiness.ActorID, [Global].OpusGlobal.Instance.ActiveCustomer.ActorID, Nothing)
                    ' Open pay terminal
                    If retVal.Open() <> 0 Then
                        ' A non-zero result from Open means the connect failed. The terminal
                        ' object is still returned.
                        MsgBox(ProjectResources.PayTerminal_ErrorConnectingToConfiguredPayTerminal)
                    Else
                        ' Lets pending window messages run before the error code, status and state
                        ' are read.
                        Application.DoEvents()
                        ' Inform the user of error or non error connecting to the pay terminal.
                        If retVal.getLastErrorCode > 0 Then
                            Dim msg As String = retVal.getLastErrorText
                            msg = "Error connecting to pay terminala; " & msg
                            MsgBox(msg)
                        End If
                        ' The status and state checks are independent of each other and of the
                        ' error code, so one failed open can show up to three messages.
                        If retVal.Status <> BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult.opusPayResult_Successful Then
                            MsgBox("Error opening pay terminal")
                        End If
                        If retVal.State <> BusinessLogic.Entities.PayTerminalBase.PayTerminalState.opusPayTerminal_ConnectedConcrete Then
                            MsgBox("Error opening pay terminal")
                        End If
                    End If


                End If
            End If

        Catch ex As System.Exception
            VisErr(ex)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Forwards to the auto-reader payment split with the shared auto-read settings. The three
    ''' trailing arguments are fixed at 0, 0 and False for every call made through this service.
    ''' </summary>
    Public Sub DoDividePayment(ByVal recordID As Long, ByVal amount As Double, ByVal code As Long, ByVal triggerRecordID As Long, ByVal invoiceID As Long) Implements BusinessLogic.Interfaces.IClassicService.DoDividePayment
        Rallavik.AutoReader.modDividePayment.DivideOpusPayment(GetAutoReadSettings(), recordID, amount, code, triggerRecordID, invoiceID, 0, 0, False)
    End Sub
End Class
