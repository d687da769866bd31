' Fills a claim form in the Detail section for each row of rs, and when FaktID is set it prints
' the forms of every claim linked to that invoice in one run. ReportStart picks the mode: with a
' non-zero FaktID it loads the linked claim IDs into rsFakt and opens the first one, otherwise it
' opens the single TVRID with PID. Detail_Format then copies one row of rs into the controls per
' call and advances rs. When rs runs out, it moves rsFakt to the next claim and uses LayoutAction
' to repeat the section until nothing is left. ReportEnd releases both recordsets.
Partial Public Class rptTVR99
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptTVR99_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        ' Errors are ignored here, so a failure closing rs still lets rsFakt be closed and
        ' released.
        On Error Resume Next
        If Not rs Is Nothing Then
            ' A State of 0 means closed, so Close is only called on a recordset that is actually
            ' open.
            If rs.State <> 0 Then rs.Close()
            rs = Nothing
        End If
        If Not rsFakt Is Nothing Then
            If rsFakt.State <> 0 Then rsFakt.Close()
            rsFakt = Nothing
        End If

    End Sub

    Private Sub rptTVR99_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' rs is created and given a client-side cursor before either branch below calls OpenRS
        ' with it.
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' A non-zero FaktID selects invoice mode, and bPrintAll tells Detail_Format to walk rsFakt
        ' once each claim's rows are used up.
        If FaktID <> 0 Then
            bPrintAll = True
            rsFakt = New ADODB.Recordset
            'Trekker ut alle separate tvr'ene som hører til fakturaen...
            rsFakt.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Only journal rows with code 32000 or 32001 for this invoice are taken, and each one
            ' supplies a TVRID to print.
            rsFakt.Open("SELECT TVRID FROM Journal WHERE FaktID = " & FaktID & " AND (KODE = " & 32001 & " OR KODE = " & 32000 & ")", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' Detaching the client-side recordset keeps its rows in memory, so Detail_Format can
            ' still call MoveNext on it after the connection is gone.
            rsFakt.ActiveConnection = Nothing

            If Not rsFakt.EOF Then
                OpenRS(rsFakt.Fields("TVRID").Value, 0)
            End If
        Else
            OpenRS(TVRID, PID)
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        On Error Resume Next
        Dim nn As Integer
        Dim tRs As ADODB.Recordset
        Dim WhatIsIt As Object

        ' The loop runs more than once only in invoice mode, when rs has no row on entry and
        ' rsFakt still holds further claim IDs to open and test.
        Do
            If Not rs.EOF Then
                tRs = New ADODB.Recordset
                ' The company row is read again for each form. When no row matches, both fields
                ' are blanked so the previous claim's numbers do not carry over.
                tRs.Open("SELECT LevNo, ClinicNo FROM Company WHERE ID = " & DataKonv.IkkeNullTall(rs.Fields("RID").Value), UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not tRs.EOF Then
                    txtLevNo.Text = DataKonv.IkkeNull(tRs.Fields("LevNo").Value)
                    txtClinicNo.Text = DataKonv.IkkeNull(tRs.Fields("ClinicNo").Value)
                Else
                    txtLevNo.Text = ""
                    txtClinicNo.Text = ""
                End If
                tRs.Close()
                tRs = Nothing


                ' A DBNull result prints as an empty country box. Any other value is shown as
                ' returned.
                WhatIsIt = modODBC.sqlGet("SELECT Country From MainActor WHERE ActorID = " & rs.Fields("PID").Value, True, Nothing)
                If IsDBNull(WhatIsIt) Then
                    pFKLand.Text = ""
                Else
                    pFKLand.Text = WhatIsIt
                End If


                FNr.Text = DataKonv.IkkeNull(rs.Fields("TVRID").Value)
                tNavn.Text = DataKonv.IkkeNull(rs.Fields("tNavn").Value)
                ' The second address line is used only when the first is DBNull; an empty but
                ' non-null first line is printed as is.
                If Not IsDBNull(rs.Fields("tAdr1").Value) Then
                    tAdr1.Text = DataKonv.IkkeNull(rs.Fields("tAdr1").Value)
                Else
                    tAdr1.Text = DataKonv.IkkeNull(rs.Fields("tAdr2").Value)
                End If

                If Not IsDBNull(rs.Fields("tPost").Value) Then
                    ' The postcode is split as its first three and last two characters, so a
                    ' five-character code such as 12345 prints as 123 45.
                    tPost.Text = Left(rs.Fields("tPost").Value, 3) & " " & Right(rs.Fields("tPost").Value, 2)
                Else
                    tPost.Text = ""
                End If
                tSted.Text = DataKonv.IkkeNull(rs.Fields("tSted").Value)
                BehandlandeTL_HY.Text = DataKonv.IkkeNull(rs.Fields("BehandlandeTL_HY").Value)
                pPersNr.Text = DataKonv.IkkeNull(rs.Fields("pPersNr").Value)
                pNavn.Text = DataKonv.IkkeNull(rs.Fields("PNavn").Value)
                tFSkattText.Text = DataKonv.IkkeNull(rs.Fields("tFSkattText").Value)
                ' SettX takes a Boolean. A null flag field is printed as an empty box.
                FSkatt.Text = SettXFelt(rs.Fields("tFSkatt").Value)
                ForProv.Text = SettXFelt(rs.Fields("ForProv").Value)
                Par9.Text = SettXFelt(rs.Fields("Par9").Value)
                Konven.Text = SettXFelt(rs.Fields("Konvpass").Value)
                EUESS.Text = SettXFelt(rs.Fields("EUESS").Value)
                txtHogKostnadsskydd.Text = SettXFelt(rs.Fields("HogKostnadsSkydd").Value)
                txtLAF.Text = SettXFelt(rs.Fields("LAF").Value)
                txtLSP.Text = SettXFelt(rs.Fields("LSP").Value)
                txtFHP.Text = DataKonv.IkkeNull(rs.Fields("FHPNo").Value)
                SenasteReknDatum.Text = DataKonv.IkkeNull(rs.Fields("SenasteRaknDatum").Value)
                ' Both boxes are cleared first. pRem 1 marks Till, pRem 2 marks Fran, and any
                ' other value leaves both empty.
                Till.Text = ""
                Fran.Text = ""
                If DataKonv.IkkeNullTall(rs.Fields("pRem").Value) = 1 Then
                    Till.Text = "X"
                ElseIf DataKonv.IkkeNullTall(rs.Fields("pRem").Value) = 2 Then
                    Fran.Text = "X"
                End If
                ABStart.Text = DataKonv.IkkeNull(rs.Fields("ABStart").Value)
                AbEnd.Text = DataKonv.IkkeNull(rs.Fields("AbEnd").Value)
                Behl_Start.Text = DataKonv.IkkeNull(rs.Fields("Behl_Start").Value)
                Behl_Stopp.Text = DataKonv.IkkeNull(rs.Fields("Behl_Stopp").Value)
                pRem_text.Text = DataKonv.IkkeNull(rs.Fields("pRem_text").Value)
                SummaAvdrKarens.Text = DataKonv.IkkeNull(rs.Fields("SummaAvdrKarens").Value)

                ' Each treatment line's columns and controls share a name plus the index 0 to 11,
                ' so the recordset and the section must both have all twelve of each.
                For nn = 0 To 11
                    If IsDBNull(rs.Fields("dDatum" & CStr(nn)).Value) Then
                        CType(Detail.Controls("dDatum" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = ""
                    Else
                        CType(Detail.Controls("dDatum" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = rs.Fields("dDatum" & CStr(nn)).Value
                    End If
                    If IsDBNull(rs.Fields("dKode" & CStr(nn)).Value) Then
                        CType(Detail.Controls("dKode" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = ""
                    Else
                        CType(Detail.Controls("dKode" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = rs.Fields("dKode" & CStr(nn)).Value
                    End If
                    If IsDBNull(rs.Fields("dBesk" & CStr(nn)).Value) Then
                        CType(Detail.Controls("dBesk" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = ""
                    Else
                        CType(Detail.Controls("dBesk" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = rs.Fields("dBesk" & CStr(nn)).Value
                    End If
                    ' The local is reset on each pass. If the lookup below fails, the tooth text is
                    ' empty rather than the previous line's.
                    Dim tannstxt As String = ""
                    ' The formatted tooth text is built from the line's code, jaw and tooth
                    ' columns on every pass, even when the Select below prints the raw column
                    ' instead.
                    tannstxt = JOURNAL1.GetToothNoJaw(CInt(DataKonv.IkkeNullTall(rs.Fields("dKode" & CStr(nn)).Value)), CShort(DataKonv.IkkeNullTall(rs.Fields("Jaw" & CStr(nn)).Value)), CShort(DataKonv.IkkeNullStringTall(rs.Fields("dTann" & CStr(nn)).Value)))

                    ' For codes 34 and 35 the formatted text is used only when int34 or int35 is
                    ' above 1; otherwise the raw dTann value is printed. Every other code always
                    ' gets the formatted text.
                    Select Case DataKonv.IkkeNullTall(rs.Fields("dKode" & CStr(nn)).Value)
                        Case 34
                            If int34 > 1 Then
                                CType(Detail.Controls("dTann" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = tannstxt
                            Else
                                CType(Detail.Controls("dTann" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = DataKonv.IkkeNull(rs.Fields("dTann" & CStr(nn)).Value)
                            End If
                        Case 35
                            If int35 > 1 Then
                                CType(Detail.Controls("dTann" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = tannstxt
                            Else
                                CType(Detail.Controls("dTann" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = DataKonv.IkkeNull(rs.Fields("dTann" & CStr(nn)).Value)
                            End If
                        Case Else
                            CType(Detail.Controls("dTann" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = tannstxt
                    End Select

                    If IsDBNull(rs.Fields("dFylling" & CStr(nn)).Value) Then
                        CType(Detail.Controls("dFylling" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = ""
                    Else
                        CType(Detail.Controls("dFylling" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = rs.Fields("dFylling" & CStr(nn)).Value
                    End If
                    If IsDBNull(rs.Fields("dMinutt" & CStr(nn)).Value) Then
                        CType(Detail.Controls("dMinutt" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = ""
                    Else
                        CType(Detail.Controls("dMinutt" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = rs.Fields("dMinutt" & CStr(nn)).Value
                    End If
                    If IsDBNull(rs.Fields("dBelop" & CStr(nn)).Value) Then
                        CType(Detail.Controls("dBelop" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = ""
                    Else
                        CType(Detail.Controls("dBelop" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = rs.Fields("dBelop" & CStr(nn)).Value
                    End If
                    If IsDBNull(rs.Fields("dFK1_" & CStr(nn)).Value) Then
                        CType(Detail.Controls("dFK1_" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = ""
                    Else
                        CType(Detail.Controls("dFK1_" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = rs.Fields("dFK1_" & CStr(nn)).Value
                    End If
                    If IsDBNull(rs.Fields("dFK2_" & CStr(nn)).Value) Then
                        CType(Detail.Controls("dFK2_" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = ""
                    Else
                        CType(Detail.Controls("dFK2_" & CStr(nn)), DataDynamics.ActiveReports.TextBox).Text = rs.Fields("dFK2_" & CStr(nn)).Value
                    End If
                Next
                p_0.Text = DataKonv.IkkeNull(rs.Fields("p_0").Value)
                p_1.Text = DataKonv.IkkeNull(rs.Fields("p_1").Value)
                p_2.Text = DataKonv.IkkeNull(rs.Fields("p_2").Value)
                p_3.Text = DataKonv.IkkeNull(rs.Fields("p_3").Value)
                FK1_0.Text = DataKonv.IkkeNull(rs.Fields("FK1_0").Value)
                FK2_0.Text = DataKonv.IkkeNull(rs.Fields("FK2_0").Value)
                FK2_1.Text = DataKonv.IkkeNull(rs.Fields("FK2_1").Value)
                FK2_2.Text = DataKonv.IkkeNull(rs.Fields("FK2_2").Value)
                FK2_3.Text = DataKonv.IkkeNull(rs.Fields("FK2_3").Value)
                FK2_4.Text = DataKonv.IkkeNull(rs.Fields("FK2_4").Value)
                dMemo.Text = DataKonv.IkkeNull(rs.Fields("dMemo").Value)

                ' rs is advanced before the layout choice, so EOF here means the row just printed
                ' was the claim's last.
                rs.MoveNext()

                ' Every page adds PrintSection. Only the very last page, with no further row and
                ' no further claim, adds NextRecord to the layout action.
                If rs.EOF Then
                    If bPrintAll Then
                        rsFakt.MoveNext()
                        If Not rsFakt.EOF Then
                            ' Leaving out NextRecord makes the report print this section and run
                            ' Detail_Format again, now reading the newly opened claim. With claims
                            ' A (two rows) and B (one row) this gives three passes: A1, A2 (which
                            ' also opens B), then B1, which finds rsFakt at EOF and adds
                            ' NextRecord.
                            LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                            OpenRS(rsFakt.Fields("TVRID").Value, 0)
                        Else
                            LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                        End If
                    Else
                        LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                    End If
                Else
                    LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                End If
                ' Each call prints exactly one row, so the loop ends as soon as a row has been
                ' written.
                Exit Do
            End If

            ' Reached only when rs had no row on entry. In invoice mode the next claim is opened
            ' and the loop tests it again, so claims without rows are skipped.
            If bPrintAll Then
                rsFakt.MoveNext()
                If Not rsFakt.EOF Then
                    OpenRS(rsFakt.Fields("TVRID").Value, 0)
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Maps a flag to the mark printed in a check box: True gives "X", False gives an empty string.
    ''' </summary>
    Private Function SettX(ByVal Felt As Boolean) As String

        If Felt Then
            SettX = "X"
        Else
            SettX = ""
        End If

    End Function

    Private Function SettXFelt(ByVal Felt As Object) As String
        If IsDBNull(Felt) Then Return ""
        ' CBool turns any non-zero number into True, so a field of -1 or 1 prints "X" and 0 prints
        ' nothing.
        Return SettX(CBool(Felt))
    End Function

End Class
