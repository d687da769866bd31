' Fills the planned-treatment controls of the request form from the Journal rows whose IDs are in
' strJRID. Each row's TakstID code is routed by code group and by tooth or jaw: to the upper-jaw
' box, the lower-jaw box, List1, or the per-tooth txtPlan box that GetIndex picks. Codes 34 and 35
' on single teeth are only gathered into two tooth lists while rows are read. After the recordset
' is closed, each list is resolved: one tooth puts the code in that tooth's box, while several
' teeth put it once in each jaw box they touch. The method only appends and never clears the
' controls, so text already in them is kept.
Imports ADODB
Imports OPUS.UI

Partial Friend Class frmSERequest

Inherits OPUS.UI.General.frmBase

    Private Sub PopulatePlannedTreatment(ByRef lngPRID As Integer, Optional ByRef strJRID As String = "")
        Try
            Dim strSQL As String = ""
            Dim sTann As Short
            Dim RS As ADODB.Recordset
            Dim iPos As Short
            Dim strUpperTann As String = ""
            Dim strLowerTann As String = ""
            Dim strJaw As String = ""

            ' strJRID is placed straight after IN, so it must carry its own parentheses, e.g.
            ' "(12, 15)". If it is empty or holds any character other than digits, commas, spaces
            ' and parentheses, nothing is read and no control changes.
            If strJRID <> "" AndAlso Not (strJRID Like "*[!0-9, ()]*") Then

                strSQL = "SELECT ID, Dato, Tekst, TakstID, Kode, CodeX, Hon, ForhojdErs, fordeling, Tann, Jaw" & " FROM Journal" & " WHERE ID IN " & strJRID

                RS = New ADODB.Recordset
                ' The forward-only cursor reads rows once, in order, so the tooth lists below are
                ' built in row order.
                RS.Open((strSQL), UpgradeSupport.AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                Try
                If Not RS.EOF Then
                    While Not RS.EOF
                        ' A row with no tooth takes its jaw from the Jaw column. If that column
                        ' names neither jaw, strJaw is empty.
                        If IsDBNull(RS.Fields("Tann").Value) Then
                            strJaw = ""
                            Dim iJAW As Double = DataKonv.IkkeNullTall(RS.Fields("Jaw").Value)
                            If iJAW = JOURNAL1.Jaw.UpperJaw Then
                                strJaw = JOURNAL1.GetJawText(JOURNAL1.Jaw.UpperJaw)
                            ElseIf iJAW = JOURNAL1.Jaw.LowerJaw Then
                                strJaw = JOURNAL1.GetJawText(JOURNAL1.Jaw.LowerJaw)
                            End If
                        Else
                            strJaw = DataKonv.IkkeNull(RS.Fields("Tann").Value)
                        End If

                        If Not IsDBNull(RS.Fields("TakstID").Value) Then
                            Select Case DataKonv.IkkeNullTall(RS.Fields("TakstID").Value)
                                ' On a jaw row, codes 34 and 35 go straight to that jaw's box. On
                                ' a tooth row, the tooth is only queued: 34 into strUpperTann and
                                ' 35 into strLowerTann, whatever jaw the tooth is in, because the
                                ' target box depends on how many teeth carry the code.
                                Case 34, 35
                                    Select Case strJaw
                                        Case JOURNAL1.GetJawText(JOURNAL1.Jaw.UpperJaw)
                                            txtTreatUJ.Text = txtTreatUJ.Text & " " & DataKonv.IkkeNull(RS.Fields("TakstID").Value)

                                        Case JOURNAL1.GetJawText(JOURNAL1.Jaw.LowerJaw)
                                            txtTreatLJ.Text = txtTreatLJ.Text & " " & DataKonv.IkkeNull(RS.Fields("TakstID").Value)

                                        ' An empty strJaw means the row has neither a tooth nor a
                                        ' recognised jaw, so the code goes to List1.
                                        Case ""
                                            List1.Items.Add(DataKonv.IkkeNull(RS.Fields("TakstID").Value))

                                        Case Else
                                            If DataKonv.IkkeNullTall(RS.Fields("TakstID").Value) = 34 Then
                                                strUpperTann = Trim(strUpperTann & " " & DataKonv.IkkeNull(RS.Fields("Tann").Value))
                                            Else
                                                strLowerTann = Trim(strLowerTann & " " & DataKonv.IkkeNull(RS.Fields("Tann").Value))
                                            End If

                                    End Select

                                ' For this group, a tooth row is placed by tooth number rather
                                ' than being kept per tooth.
                                Case 33, 71 To 76, 84 To 85, 89, 881 To 887
                                    Select Case strJaw
                                        Case JOURNAL1.GetJawText(JOURNAL1.Jaw.UpperJaw)
                                            txtTreatUJ.Text = txtTreatUJ.Text & " " & DataKonv.IkkeNull(RS.Fields("TakstID").Value)

                                        Case JOURNAL1.GetJawText(JOURNAL1.Jaw.LowerJaw)
                                            txtTreatLJ.Text = txtTreatLJ.Text & " " & DataKonv.IkkeNull(RS.Fields("TakstID").Value)

                                        Case ""
                                            List1.Items.Add(DataKonv.IkkeNull(RS.Fields("TakstID").Value))

                                        Case Else
                                            ' Tooth 0 goes to List1. Teeth 11–18, 21–28, 51–58 and
                                            ' 61–68 go to the upper-jaw box, and any other number
                                            ' goes to the lower-jaw box. For example, code 72 on
                                            ' tooth 36 appends " 72" to txtTreatLJ.
                                            Select Case DataKonv.IkkeNullTall(RS.Fields("Tann").Value)
                                                Case 0
                                                    List1.Items.Add(DataKonv.IkkeNull(RS.Fields("TakstID").Value))

                                                Case 11 To 18, 21 To 28, 51 To 58, 61 To 68
                                                    txtTreatUJ.Text = txtTreatUJ.Text & " " & DataKonv.IkkeNull(RS.Fields("TakstID").Value)

                                                Case Else
                                                    txtTreatLJ.Text = txtTreatLJ.Text & " " & DataKonv.IkkeNull(RS.Fields("TakstID").Value)

                                            End Select
                                    End Select

                                ' Code 0 adds nothing.
                                Case 0
                                ' Every other code is kept per tooth. Trim drops the leading space
                                ' on the first code only, so a box holding "201" that gets code
                                ' 205 becomes "201 205".
                                Case Else
                                    If DataKonv.IkkeNullTall(RS.Fields("Tann").Value) = 0 Then
                                        List1.Items.Add(DataKonv.IkkeNull(RS.Fields("TakstID").Value))
                                    Else
                                        txtPlan(GetIndex(CShort(DataKonv.IkkeNullTall(RS.Fields("Tann").Value)))).Text = Trim(txtPlan(GetIndex(CShort(DataKonv.IkkeNull(RS.Fields("Tann").Value)))).Text & " " & DataKonv.IkkeNull(RS.Fields("TakstID").Value))
                                    End If

                            End Select
                        End If

                        RS.MoveNext()
                    End While
                End If
                Finally
                ' The recordset is closed even when a row throws; the outer Catch then reports the
                ' error.
                RS.Close()
                End Try
                RS = Nothing

                strUpperTann = Trim(strUpperTann)
                Dim bDraw As Boolean = False
                Dim bFill As Boolean = False

                If strUpperTann <> "" Then
                    ' A space means the code was found on at least two teeth, so it is placed per
                    ' jaw instead of per tooth.
                    If InStr(1, strUpperTann, " ", CompareMethod.Text) > 0 Then
                        Do Until strUpperTann = ""
                            iPos = CShort(InStr(1, strUpperTann, " ", CompareMethod.Text))
                            If iPos > 0 Then
                                ' Takes the first number, then cuts the string from the space
                                ' onward and trims it. For example, "13 45" gives tooth 13 and
                                ' leaves "45", which ends the loop on the next pass.
                                sTann = CShort(Strings.Left(strUpperTann, iPos - 1))
                                strUpperTann = Trim(Mid(strUpperTann, iPos, Len(strUpperTann) - 1))
                            Else
                                sTann = CShort(strUpperTann)
                                strUpperTann = ""
                            End If

                            Select Case sTann
                                Case 11 To 18, 21 To 28, 51 To 58, 61 To 68
                                    ' bDraw and bFill make sure code 34 lands at most once in each
                                    ' jaw box. In the "13 45" example, it is appended once to
                                    ' txtTreatUJ for 13 and once to txtTreatLJ for 45.
                                    If Not bDraw Then
                                        bDraw = True
                                        txtTreatUJ.Text = txtTreatUJ.Text & " 34"
                                    End If

                                Case Else
                                    If Not bFill Then
                                        bFill = True
                                        txtTreatLJ.Text = txtTreatLJ.Text & " 34"
                                    End If

                            End Select
                        Loop
                    Else
                        ' A single tooth keeps code 34 in that tooth's own txtPlan box.
                        txtPlan(GetIndex(CShort(strUpperTann))).Text = Trim(txtPlan(GetIndex(CShort(strUpperTann))).Text & " " & CStr(34))
                    End If
                End If

                ' The flags are reset so that code 35 gets its own once-per-box check, independent
                ' of code 34.
                bDraw = False
                bFill = False

                If strLowerTann <> "" Then
                    If InStr(1, strLowerTann, " ", CompareMethod.Text) > 0 Then
                        Do Until strLowerTann = ""
                            iPos = CShort(InStr(1, strLowerTann, " ", CompareMethod.Text))
                            If iPos > 0 Then
                                ' Same split as for code 34. A token that is not a number raises
                                ' an error in CShort, which stops the remaining placement.
                                sTann = CShort(Strings.Left(strLowerTann, iPos - 1))
                                strLowerTann = Trim(Mid(strLowerTann, iPos, Len(strLowerTann) - 1))
                            Else
                                sTann = CShort(strLowerTann)
                                strLowerTann = ""
                            End If

                            ' The same tooth ranges as above decide which jaw box receives code
                            ' 35.
                            Select Case sTann
                                Case 11 To 18, 21 To 28, 51 To 58, 61 To 68
                                    If Not bDraw Then
                                        bDraw = True
                                        txtTreatUJ.Text = txtTreatUJ.Text & " 35"
                                    End If

                                Case Else
                                    If Not bFill Then
                                        bFill = True
                                        txtTreatLJ.Text = txtTreatLJ.Text & " 35"
                                    End If

                            End Select
                        Loop
                    Else
                        ' A single tooth keeps code 35 in that tooth's own txtPlan box.
                        txtPlan(GetIndex(CShort(strLowerTann))).Text = Trim(txtPlan(GetIndex(CShort(strLowerTann))).Text & " " & CStr(35))
                    End If
                End If

            End If

        Catch ex As Exception
            ' Boxes already filled before the error stay filled.
            ErrMod.VisErr(Me, ex, "frmSERequest.PopulatePlannedTreatment")
        End Try

    End Sub

End Class
