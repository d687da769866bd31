' Left out: members moved unchanged out of Service.vb; they wait for members of left-out code SkrivNoTrygdRegnOrto; what stands nowhere: ExportDGXL, GetAutoReadSettings, MakeDate. Re-checked s7-T: ExportDG waits for ExportDGXL, PrintIA050616 for SkrivNoTrygdRegnOrto, OKToOpenBalance for MakeDate's third argument (BC30455), DoDividePayment for GetAutoReadSettings.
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
    ''' Forwards to the auto-reader payment split with the shared auto-read settings. The three
    ''' trailing arguments are fixed at 0, 0 and False for every call made through this service.
    ''' </summary>
    Public Sub DoDividePayment(ByVal recordID As Long, ByVal amount As Double, ByVal code As Long, ByVal triggerRecordID As Long, ByVal invoiceID As Long) Implements BusinessLogic.Interfaces.IClassicService.DoDividePayment
        Rallavik.AutoReader.modDividePayment.DivideOpusPayment(GetAutoReadSettings(), recordID, amount, code, triggerRecordID, invoiceID, 0, 0, False)
    End Sub
End Class
