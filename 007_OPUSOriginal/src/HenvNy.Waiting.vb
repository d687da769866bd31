' Left out: members moved unchanged out of HenvNy.3.vb and HenvNy.4.vb; they wait for what stands nowhere: PrintHenvisning (the referral's print), 009 SearchType.DblClick/Navn and 022 ActorType.Lege/Klinisk_avdeling/Fagperson (the recipient searches).
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: pbTil_Click: BC30456 'DblClick' is not a member of 'SearchType'; _pbTil_3_Click: BC30456 'Fagperson' is not a member of 'ActorType'; cmdPrint_Click: BC30451 'PrintHenvisning' is not declared.
Partial Friend Class HenvNy

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Only a saved referral can be printed; printing closes the dialog with OK.
            If _ID <> 0 Then
                PrintHenvisning(_ID)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "HenvNy, cmdPrint_Click")
            Err.Clear()
        End Try
    End Sub

    Private Sub pbTil_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbTil.Click
        Dim Index As Short = pbTil.GetIndex(eventSender)

        On Error GoTo pbTil_Click_Error

        Dim nAO As OPUS.Data.Main.ActorType, nST As OPUS.[Global].SearchType

        Select Case Index
            Case 0 'pasient søk
                nAO = OPUS.Data.Main.ActorType.Pasient
                nST = OPUS.[Global].SearchType.DblClick
            Case 2 'søk på lege
                nAO = OPUS.Data.Main.ActorType.Lege
                nST = OPUS.[Global].SearchType.Navn
            Case Else
                'spesialbehandling
                If _oKode = 29392 Then
                    HentSpesialister()
                    Exit Sub
                End If
                nAO = OPUS.Data.Main.ActorType.Klinisk_avdeling
                nST = OPUS.[Global].SearchType.DblClick

        End Select

        OpenSearchWindow(eventSender, nAO, False, False, nST)

        ' A non-positive GLBLong means nothing was picked, so _TilID keeps its previous recipient.
        ' HentHenvTil still runs either way.
        If GLBLong > 0 Then
            _TilID = GLBLong
        End If

        HentHenvTil()

        Exit Sub
pbTil_Click_Error:
        Call VisErr("HenvNy, pbTil_Click")
        Err.Clear()

    End Sub

    Private Sub _pbTil_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _pbTil_3.Click

        OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.Fagperson, False, False, OPUS.[Global].SearchType.DblClick)
        If GLBLong > 0 Then
            _TilID = GLBLong
        End If
        HentHenvTil()

    End Sub
End Class
