' Left out: members moved unchanged out of Norsk.11.vb; they wait for members of left-out code SkrivNoTrygdSoknadOrto, SkrivNoTrygdSoknadStonadBidrag, SkrivNoTrygdSoknadYrkesskade.
Imports OPUS.UI.General
Imports ActiveReports
Imports Opus.EDISkjema25
Imports Opus.DuoEDI

Partial Module Norsk
    ''' <summary>
    ''' Prints the national insurance form for the application linked to journal entry jrID. The
    ''' form is chosen by the application's SoknadType and SkjemaType, and any runtime error jumps
    ''' to ErrHandler.
    ''' </summary>
    Public Sub SkrivNoTrygdSoknad(ByVal jrID As Integer)
        On Error GoTo ErrHandler

        Dim rsTmp As ADODB.Recordset = Nothing
        Dim strSQL As String
        Dim NewspecID As Integer
        Dim g_intSoknadType As Integer
        Dim g_llSkjemaType As Long

        strSQL = "SELECT TSID FROM Journal WHERE ID = " & jrID
        NewspecID = CInt(IkkeNullTall(sqlGetNumber(strSQL, True, Nothing)))
        ' A journal entry whose TSID is 0 has no linked application, so the method stops here with
        ' a message.
        If NewspecID = 0 Then
            Call UserMessage.ShowError("Fant ikke tilhørende søknads-ID ")
            Exit Sub
        End If

        rsTmp = New ADODB.Recordset

        strSQL = "SELECT * FROM TSoknad WHERE ID = " & NewspecID
        rsTmp.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' A TSID with no TSoknad row gets its own message, which keeps it apart from the case
        ' above.
        If Not rsTmp.EOF Then
            ' jrID is replaced by the journal entry with Kode 22301 or 22304 for this application,
            ' so the form is printed from that entry rather than the one passed in. If no such
            ' entry exists, nothing is printed and no message is shown.
            strSQL = "SELECT ID FROM Journal WHERE Kode IN (22301,22304) AND TSID = " & NewspecID
            jrID = CInt(IkkeNullTall(sqlGetNumber(strSQL, True, Nothing)))
            If jrID > 0 Then

                g_intSoknadType = CInt(IkkeNullTall(rsTmp.Fields("SoknadType").Value))
                g_llSkjemaType = CLng(IkkeNullTall(rsTmp.Fields("SkjemaType").Value))

                Select Case g_intSoknadType
                    ' Type 0 prints no form and shows no message.
                    Case 0 'Ingen
                        Exit Sub

                    Case 4 'Stønadssøknad
                        ' For support applications, SkjemaType 4 selects the injury form and every
                        ' other SkjemaType uses the general support form.
                        If g_llSkjemaType = 4 Then
                            SkrivNoTrygdSoknadYrkesskade(jrID)
                        Else
                            SkrivNoTrygdSoknadStonadBidrag(jrID)
                        End If

                    Case 7 'Ortodontisk
                        SkrivNoTrygdSoknadOrto(jrID)


                    ' Any SoknadType other than 0, 4 or 7 falls back to the general support form.
                    Case Else
                        SkrivNoTrygdSoknadStonadBidrag(jrID)
                End Select
            End If
        Else
            Call UserMessage.ShowError("Fant ikke tilhørende søknad")
        End If

        rsTmp = Nothing
        Exit Sub


ErrHandler:
        ' The method name is passed so the error report shows where the error came from.
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdSoknad")
    End Sub
End Module
