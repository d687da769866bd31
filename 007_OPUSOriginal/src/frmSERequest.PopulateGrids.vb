' Fills the two treatment grids of the prerequest form and lets the user copy the patient's latest
' earlier prerequest into it. PopulateGeneralGrid loads rows into arrGenView, either from Journal
' rows listed in an ID list or from the saved estimate rows of a prerequest, and binds them to
' TDBGrid2. PopulateEstimateGrid then filters arrGenView into arrEstimate for TDBGrid1, so it must
' run after the general grid is filled. CheckPreRequest and CopyPreRequest share one query that
' finds the latest matching prerequest for lngPid, and AddJrID merges strID with that prerequest's
' saved journal IDs into the list PopulateGeneralGrid expects.
Option Strict Off
Option Explicit On

Imports OPUS.Rome.Service
Imports C1.Win.C1TrueDBGrid

Partial Friend Class frmSERequest
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' strJRID, when given, must be a parenthesised list such as "(12, 15)" because it is placed
    ''' directly after IN; it takes priority over lngPRID, which is used only when strJRID is empty.
    ''' </summary>
    Private Sub PopulateGeneralGrid(ByRef lngPRID As Integer, Optional ByRef strJRID As String = "")
        Dim rsData As ADODB.Recordset = Nothing
        Try
            Dim strSQL As String
            Dim i As Integer
            Dim bFlag As Boolean
            Dim dblPris As Double
            Dim dblA As Double

            ' The grid buffer is emptied first so that each call rebuilds the rows rather than
            ' appending to an earlier load.
            Call arrGenView.Clear()

            If strJRID <> "" Then
                Call PopulatePlannedTreatment(lngPRID, strJRID)

                strSQL = "SELECT ID, Dato, Tekst, TakstID, Kode, CodeX, Hon, ForhojdErs, fordeling, Tann, Jaw " _
                        & "FROM Journal " _
                        & "WHERE ID IN " & strJRID

                rsData = New ADODB.Recordset
                rsData.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                ' i holds the index of the row just appended, so it starts one below the first
                ' index and is raised before each AppendRows.
                i = -1
                If Not rsData.EOF Then
                    Do While Not rsData.EOF
                        ' Journal rows with a zero or missing fee are skipped entirely and get no
                        ' grid row.
                        If DataKonv.IkkeNullTall(rsData.Fields("Hon").Value) <> 0 Then
                            i = i + 1
                            arrGenView.AppendRows()

                            arrGenView(i, ColType.RegDate) = Format(rsData.Fields("Dato").Value, "Short Date")
                            arrGenView(i, ColType.Text_Renamed) = DataKonv.IkkeNull(rsData.Fields("Tekst").Value)
                            arrGenView(i, ColType.RateNo) = DataKonv.IkkeNull(rsData.Fields("TakstID").Value)
                            arrGenView(i, ColType.JournalID) = CStr(DataKonv.IkkeNull(rsData.Fields("ID").Value))
                            arrGenView(i, ColType.IncrComp) = DataKonv.IkkeNullBool(rsData.Fields("ForhojdErs").Value)
                            arrGenView(i, ColType.Debit) = DataKonv.IkkeNull(rsData.Fields("Fordeling").Value)
                            arrGenView(i, ColType.InternalCode) = DataKonv.IkkeNull(rsData.Fields("Kode").Value)
                            arrGenView(i, ColType.Selected) = True

                            ' A tooth value wins; only without one is Jaw used, where 1 and 2 give
                            ' the upper and lower jaw text and any other value leaves Tooth unset.
                            If IsDBNull(rsData.Fields("Tann").Value) Then
                                dblA = CDbl(DataKonv.IkkeNullTall(rsData.Fields("Jaw").Value))
                                If dblA = 1 Then
                                    arrGenView(i, ColType.Tooth) = GetJawText(Jaw.UpperJaw)
                                ElseIf dblA = 2 Then
                                    arrGenView(i, ColType.Tooth) = GetJawText(Jaw.LowerJaw)
                                End If

                            Else : arrGenView(i, ColType.Tooth) = DataKonv.IkkeNull(rsData.Fields("Tann").Value)
                            End If

                            ' The count from CodeX is kept only for codes where RateUsesNoOf says
                            ' a count applies; otherwise NoOf is blank and the whole fee is one
                            ' unit.
                            If (RateUsesNoOf(DataKonv.IkkeNullTall(arrGenView(i, ColType.InternalCode)))) Then
                                arrGenView(i, ColType.NoOf) = DataKonv.IkkeNull(rsData.Fields("CodeX").Value)
                            Else
                                arrGenView(i, ColType.NoOf) = ""
                            End If

                            ' Example: Hon 1200 with NoOf 3 stores Amount "400.00"; with a blank
                            ' NoOf, Val gives 0 and Amount is the full "1200.00".
                            If Val(arrGenView(i, ColType.NoOf)) > 0 Then             'Beregner pris pr.tanna (dvs. aktivitet)
                                arrGenView(i, ColType.Amount) = Format(DataKonv.IkkeNullTall(rsData.Fields("Hon").Value) / arrGenView(i, ColType.NoOf), "Fixed")
                            Else
                                arrGenView(i, ColType.Amount) = Format(DataKonv.IkkeNullTall(rsData.Fields("Hon").Value), "Fixed")
                            End If

                            ' Only rows whose Debit is "Ä" get a Sum, and only while bEstimateCost
                            ' is set; other rows leave Sum untouched.
                            If (bEstimateCost And arrGenView(i, ColType.Debit) = "Ä") Then
                                ' bFlag is cleared before each row so that a row with an empty
                                ' RateNo, which skips the call, counts as not flagged instead of
                                ' inheriting the previous row's result.
                                bFlag = False
                                If arrGenView(i, ColType.RateNo) <> "" Then
                                    Call TVRBasProtProt65(objPasRS.PasFDato, 0, 0, 0, arrGenView(i, ColType.IncrComp), arrGenView(i, _
                                    ColType.RateNo), True, 0, 0, 0, arrGenView(i, ColType.RegDate), arrGenView(i, ColType.Debit), _
                                    DataKonv.IkkeNullStringTall(arrGenView(i, ColType.RateNo)), DataKonv.IkkeNullStringTall(arrGenView(i, _
                                    ColType.NoOf)), DataKonv.IkkeNullStringTall(arrGenView(i, ColType.RateNo)), bFlag)
                                End If
                                If (bFlag) Then
                                    ' With Option Strict Off the RateNo text is compared with the
                                    ' numbers 681 and 682 through implicit conversion.
                                    Select Case arrGenView(i, ColType.RateNo)

                                        Case (681)
                                            dblPris = 2900       'Bedømt avslag
                                        Case (682)
                                            dblPris = 3200       'Bedømt før kontroll
                                        Case Else
                                            dblPris = arrGenView(i, ColType.Amount)
                                    End Select

                                    If Val(arrGenView(i, ColType.NoOf)) > 0 Then
                                        ' Sum multiplies the unit price back by the count, e.g.
                                        ' RateNo 681 with NoOf 2 gives 2900 × 2 = "5800.00", and
                                        ' any other code with Amount 400.00 and NoOf 3 gives
                                        ' "1200.00".
                                        arrGenView(i, ColType.Sum) = Format(dblPris * Val(arrGenView(i, ColType.NoOf)), "Fixed")
                                    Else
                                        arrGenView(i, ColType.Sum) = Format(dblPris, "Fixed")
                                    End If
                                Else
                                    ' A row that is not flagged still gets a Sum of 0, so the
                                    ' estimate grid never shows a blank sum for it.
                                    arrGenView(i, ColType.Sum) = 0
                                End If
                            End If
                        End If
                        rsData.MoveNext()
                    Loop
                End If
                ' The recordset is closed and released on the normal path; the Catch block does
                ' the same when an error interrupts the loop.
                rsData.Close()
                rsData = Nothing

            ElseIf lngPRID <> 0 Then

                ' This branch reads the saved estimate rows of the prerequest, whose columns
                ' already hold the values the Journal branch derives.
                strSQL = "SELECT * " _
                        & "FROM SEPrerequestEstimateRows " _
                        & "WHERE SEPrerequest_ID = " & lngPRID

                rsData = New ADODB.Recordset
                rsData.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                i = -1
                If Not rsData.EOF Then
                    Do While Not rsData.EOF
                        i = i + 1
                        arrGenView.AppendRows()

                        arrGenView(i, ColType.RegDate) = Format(rsData.Fields("RegDate").Value, "Short Date")
                        arrGenView(i, ColType.Text_Renamed) = DataKonv.IkkeNull(rsData.Fields("JournalText").Value)
                        arrGenView(i, ColType.RateNo) = DataKonv.IkkeNull(rsData.Fields("RateNo").Value)
                        ' JournalID is stored as a number here but as text in the Journal branch.
                        arrGenView(i, ColType.JournalID) = DataKonv.IkkeNullTall(rsData.Fields("Journal_ID").Value)
                        arrGenView(i, ColType.IncrComp) = DataKonv.IkkeNullBool(rsData.Fields("IncrComp").Value)
                        arrGenView(i, ColType.Debit) = DataKonv.IkkeNull(rsData.Fields("Debit").Value)
                        arrGenView(i, ColType.InternalCode) = DataKonv.IkkeNull(rsData.Fields("InternalCode").Value)
                        arrGenView(i, ColType.Tooth) = DataKonv.IkkeNull(rsData.Fields("Tooth").Value)
                        arrGenView(i, ColType.Selected) = True

                        ' A saved count is used only when it is positive; zero or missing becomes
                        ' a blank NoOf, which later counts as one unit.
                        If DataKonv.IkkeNullTall(rsData.Fields("NoOf").Value) > 0 Then
                            arrGenView(i, ColType.NoOf) = Val(rsData.Fields("NoOf").Value)
                        Else
                            arrGenView(i, ColType.NoOf) = ""
                        End If

                        If Val(arrGenView(i, ColType.NoOf)) > 0 Then             'Beregner pris pr.tanna (dvs. aktivitet)
                            arrGenView(i, ColType.Amount) = Format(DataKonv.IkkeNullTall(rsData.Fields("Amount").Value) / arrGenView(i, ColType.NoOf), "Fixed")
                        Else
                            arrGenView(i, ColType.Amount) = Format(DataKonv.IkkeNullTall(rsData.Fields("Amount").Value), "Fixed")
                        End If

                        ' The same pricing rules as in the Journal branch apply, so an estimate
                        ' row loaded from storage is recalculated in the same way as a fresh
                        ' journal row.
                        If (bEstimateCost And arrGenView(i, ColType.Debit) = "Ä") Then
                            bFlag = False
                            If arrGenView(i, ColType.RateNo) <> "" Then
                                Call TVRBasProtProt65(objPasRS.PasFDato, 0, 0, 0, arrGenView(i, ColType.IncrComp), arrGenView(i, _
                                ColType.RateNo), True, 0, 0, 0, arrGenView(i, ColType.RegDate), arrGenView(i, ColType.Debit), _
                                DataKonv.IkkeNullStringTall(arrGenView(i, ColType.RateNo)), DataKonv.IkkeNullStringTall(arrGenView(i, _
                                ColType.NoOf)), DataKonv.IkkeNullStringTall(arrGenView(i, ColType.RateNo)), bFlag)
                            End If
                            If (bFlag) Then
                                Select Case arrGenView(i, ColType.RateNo)

                                    Case (681)
                                        dblPris = 2900       'Bedømt avslag
                                    Case (682)
                                        dblPris = 3200       'Bedømt før kontroll
                                    Case Else
                                        dblPris = arrGenView(i, ColType.Amount)
                                End Select

                                If Val(arrGenView(i, ColType.NoOf)) > 0 Then
                                    arrGenView(i, ColType.Sum) = Format(dblPris * Val(arrGenView(i, ColType.NoOf)), "Fixed")
                                Else
                                    arrGenView(i, ColType.Sum) = Format(dblPris, "Fixed")
                                End If
                            Else
                                arrGenView(i, ColType.Sum) = 0
                            End If
                        End If
                        rsData.MoveNext()
                    Loop
                End If
                rsData.Close()
                rsData = Nothing

            End If

            ' The grid is rebound only when rows were added; with no rows, TDBGrid2 keeps its
            ' current binding.
            If arrGenView.Count > 0 Then
                With TDBGrid2
                    .DataSource = arrGenView.DataTable
                    .Rebind(True)
                    .Refresh()
                End With
            End If

        Catch ex As Exception
            If Not rsData Is Nothing Then
                ' State is tested before Close so that a failure in Open, which leaves the
                ' recordset closed, does not raise a second error inside the handler.
                If (rsData.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsData.Close()
                rsData = Nothing
            End If
            Call VisErr(Me, ex, "frmSERequest.PopulateGeneralGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only while bEstimateCost is set; it copies from arrGenView, so PopulateGeneralGrid must
    ''' have filled that buffer first.
    ''' </summary>
    Private Sub PopulateEstimateGrid()
        Try
            If bEstimateCost Then
                Call arrEstimate.Clear()

                Dim i As Integer
                Dim j As Integer
                Dim bFlag As Boolean

                i = 0
                ' i walks arrGenView from 0, while j indexes arrEstimate and starts one below zero
                ' because it is raised before each append.
                j = -1
                If arrGenView.Count > 0 Then
                    Do While i < arrGenView.Count

                        ' Only "Ä" rows are candidates, and the same flag check as in
                        ' PopulateGeneralGrid decides which of them enter the estimate.
                        If arrGenView(i, ColType.Debit) = "Ä" Then

                            bFlag = False
                            If arrGenView(i, ColType.RateNo) <> "" Then
                                Call TVRBasProtProt65(objPasRS.PasFDato, 0, 0, 0, arrGenView(i, ColType.IncrComp), arrGenView(i, _
                                ColType.RateNo), True, 0, 0, 0, arrGenView(i, ColType.RegDate), arrGenView(i, ColType.Debit), _
                                DataKonv.IkkeNullStringTall(arrGenView(i, ColType.RateNo)), DataKonv.IkkeNullStringTall(arrGenView(i, _
                                ColType.NoOf)), DataKonv.IkkeNullStringTall(arrGenView(i, ColType.RateNo)), bFlag)
                            End If

                            If (bFlag) Then
                                j = j + 1
                                arrEstimate.AppendRows()

                                arrEstimate(j, ColType.RegDate) = arrGenView(i, ColType.RegDate)
                                arrEstimate(j, ColType.Text_Renamed) = arrGenView(i, ColType.Text_Renamed)
                                arrEstimate(j, ColType.RateNo) = arrGenView(i, ColType.RateNo)
                                arrEstimate(j, ColType.JournalID) = arrGenView(i, ColType.JournalID)
                                arrEstimate(j, ColType.IncrComp) = arrGenView(i, ColType.IncrComp)
                                arrEstimate(j, ColType.Debit) = arrGenView(i, ColType.Debit)
                                arrEstimate(j, ColType.InternalCode) = arrGenView(i, ColType.InternalCode)
                                arrEstimate(j, ColType.NoOf) = arrGenView(i, ColType.NoOf)
                                arrEstimate(j, ColType.Amount) = arrGenView(i, ColType.Amount)
                                ' Sum is copied as already computed, so for flagged rows it
                                ' carries the 681/682 price overrides.
                                arrEstimate(j, ColType.Sum) = arrGenView(i, ColType.Sum)

                                arrEstimate(j, ColType.Selected) = True
                            End If
                        End If

                        i = i + 1
                    Loop
                End If

                ' Unlike the general grid, TDBGrid1 is rebound even when no rows qualified, so it
                ' is cleared to an empty table.
                With TDBGrid1
                    .DataSource = arrEstimate.DataTable
                    .Rebind(True)
                    .Refresh()
                End With
            End If

        Catch ex As Exception
            Call VisErr(Me, ex, "frmSERequest.PopulateEstimateGrid")
        End Try
    End Sub

    ''' <summary>
    ''' The copy button stays off for an existing request (nonzero lngID) and turns on only when the
    ''' patient has an earlier prerequest that the query finds.
    ''' </summary>
    Private Sub CheckPreRequest()
        cmdCopy.Enabled = False
        If lngID = 0 Then

            Dim sSQL As String
            Dim rs As ADODB.Recordset
            Dim iPid As Integer
            iPid = lngPid
            ' The Journal conditions sit in WHERE, so only prerequests with a linked journal row
            ' of code 22301 outside insurance system 200807 qualify; the sort picks the newest by
            ' RegDate, and the higher ID wins a tie.
            sSQL = "SELECT TOP 1 S.SEPreRequestID FROM SEPrerequest AS S LEFT JOIN Journal AS J ON S.SEPrerequestID = J.RefTBID " _
                & "WHERE J.InsuranceSystem <> 200807 AND J.Kode = 22301 AND S.PID = " & iPid & " ORDER BY S.RegDate DESC, S.SEPrerequestID DESC"

            rs = New ADODB.Recordset
            rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If rs.EOF = False Then
                cmdCopy.Enabled = True
            End If


            rs.Close()

        End If
    End Sub
    ''' <summary>
    ''' Uses the same query as CheckPreRequest; when no row is found, iLastPreReq stays 0 and
    ''' nothing is copied.
    ''' </summary>
    Private Sub CopyPreRequest()
        Dim sSQL As String
        Dim rs As ADODB.Recordset
        Dim sAddrs As String
        Dim iPid As Integer
        Dim iLastPreReq As Integer
        Dim i As Short
        iPid = lngPid
        sSQL = "SELECT TOP 1 S.SEPreRequestID FROM SEPrerequest AS S LEFT JOIN Journal AS J ON S.SEPrerequestID = J.RefTBID " _
            & "WHERE J.InsuranceSystem <> 200807 AND J.Kode = 22301 AND S.PID = " & iPid & " ORDER BY S.RegDate DESC, S.SEPrerequestID DESC"

        rs = New ADODB.Recordset
        rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If rs.EOF = False Then
            iLastPreReq = CInt(rs.Fields("SEPreRequestID").Value)
        End If


        rs.Close()
        rs = Nothing

        If iLastPreReq <> 0 Then

            Call GetPreRequest(iLastPreReq)
            'Setter standard verdier i boksene.
            For i = 0 To 31
                txtPlan(i).Text = ""
            Next

            List1.Items.Clear()

            'Uten disse utbedringene kommer bare behandlingene fra ett lagret forslag opp
            'ved blanding av flere forslag..

            sAddrs = AddJrID(iLastPreReq)

            ' The general grid is filled before the estimate grid because PopulateEstimateGrid
            ' reads arrGenView.
            Call PopulateGeneralGrid(iLastPreReq, sAddrs)

            Call PopulateEstimateGrid()

        End If
    End Sub

    ''' <summary>
    ''' Returns the IDs in strID plus every Journal_ID saved for the prerequest, wrapped in
    ''' parentheses for an IN clause. Example: strID "(12, 15)" and saved IDs 40 and 41 give "(12,
    ''' 15, 40, 41)".
    ''' </summary>
    Private Function AddJrID(ByRef lngPRID As Integer) As String
        Dim strJrID As String
        Dim strSQL As String
        Dim rs As ADODB.Recordset

        ' The existing parentheses are stripped so that new IDs can be appended inside a single
        ' pair.
        strJrID = Replace(strID, "(", "")
        strJrID = Trim(Replace(strJrID, ")", ""))

        'Henter sammen standardbehandlinger som er planlagt med detaljer og tann/kjeve i forslaget:
        strSQL = "SELECT Journal_ID " _
                & "FROM SEPrerequestEstimateRows " _
                & "WHERE SEPrerequest_ID = " & lngPRID
        rs = New ADODB.Recordset
        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If rs.EOF = False Then
            Do While Not rs.EOF

                ' The first ID is added without a leading separator so that the list never begins
                ' with a comma.
                If strJrID = "" Then
                    strJrID = DataKonv.IkkeNullTall(rs.Fields("Journal_ID").Value)
                Else
                    strJrID = strJrID & ", " & DataKonv.IkkeNullTall(rs.Fields("Journal_ID").Value)
                End If

                rs.MoveNext()
            Loop
        End If

        rs.Close()
        rs = Nothing

        ' When both sources are empty, the empty string is returned unwrapped, and
        ' PopulateGeneralGrid then falls back to reading estimate rows by lngPRID.
        If strJrID <> "" Then
            strJrID = "(" & strJrID & ")"
        End If

        AddJrID = strJrID
    End Function

End Class
