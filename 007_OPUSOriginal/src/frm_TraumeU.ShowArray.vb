' Moves one page of a chart between the form's controls and arrays indexed by Side. The chart has
' 48 rows, grouped into eight blocks of six, and each block has one date box. PutArray packs the
' controls into fixed-width strings stored at index Side, and ShowArray slices those strings back
' into the controls. ShowArray then blanks the dates of empty blocks, stamps the first empty block
' with the current time, rebuilds the tab order through SettTabStart and sets each block's frame
' status. The packing in PutArray and the slicing in ShowArray must stay in step: two characters
' per row, rows in index order.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Copies the current controls into element Side of every page array. On Error Resume Next
    ''' makes a failing assignment be skipped while the rest still run, so one bad control does not
    ''' stop the page from being saved.
    ''' </summary>
    Private Sub PutArray(ByRef Side As Short)
        On Error Resume Next

        ' Date box k always goes to aDatok, and ShowArray restores it the same way.
        aDato0(Side) = cboDato0.Value
        aDato1(Side) = cboDato1.Value
        aDato2(Side) = cboDato2.Value
        aDato3(Side) = cboDato3.Value
        aDato4(Side) = cboDato4.Value
        aDato5(Side) = cboDato5.Value
        aDato6(Side) = cboDato6.Value
        aDato7(Side) = cboDato7.Value

        Dim i As Short
        Dim a As String = ""
        Dim TannPartAlder As String

        ' Each of the 48 rows adds one two-character slot. Empty text gives two spaces, one
        ' character is padded with a space, and two characters are kept as they are. Longer text
        ' adds nothing. Example: rows "1", "" and "23" build "1" plus three spaces plus "23".
        i = 0
        Do While i <= 47
            ' The tooth text goes through JOURNAL1.GetToothNr, and a result of 0 is stored as an
            ' empty slot.
            TannPartAlder = JOURNAL1.GetToothNr(Tann(i).Text)
            If TannPartAlder = 0 Then
                TannPartAlder = ""
            End If
            If Len(TannPartAlder) = 0 Then
                a = a & "  "
            ElseIf Len(TannPartAlder) = 1 Then
                a = a & TannPartAlder & " "
            ElseIf Len(TannPartAlder) = 2 Then
                a = a & TannPartAlder
            End If
            TannPartAlder = ""
            i = i + 1
        Loop
        If a <> "" Then
            aTenner(Side) = a
        End If

        ' This pass keeps the raw tooth text instead of the GetToothNr result and appends
        ' three-character values unpadded. aTennerTemp is therefore not a strict two-per-row
        ' layout, and ShowArray does not read it back.
        a = ""
        i = 0
        Do While i <= 47
            TannPartAlder = Tann(i).Text
            If Len(TannPartAlder) = 0 Then
                a = a & "  "
            ElseIf Len(TannPartAlder) = 1 Then
                a = a & TannPartAlder & " "
            ElseIf Len(TannPartAlder) = 2 Or Len(TannPartAlder) = 3 Then
                a = a & Tann(i).Text
            End If
            i = i + 1
        Loop
        If a <> "" Then
            aTennerTemp(Side) = a
        End If

        ' The same slot encoding is used for the remaining five columns. ShowArray decodes them by
        ' taking two characters at positions 1, 3, 5 and onward.
        a = ""
        i = 0
        Do While i <= 47
            If Len(Lukasjon(i).Text) = 0 Then
                a = a & "  "
            ElseIf Len(Lukasjon(i).Text) = 1 Then
                a = a & Lukasjon(i).Text & " "
            ElseIf Len(Lukasjon(i).Text) = 2 Then
                a = a & Lukasjon(i).Text
            End If
            i = i + 1
        Loop
        If a <> "" Then
            aLukasjon(Side) = a
        End If

        a = ""
        i = 0
        Do While i <= 47
            If Len(Sublukasjon(i).Text) = 0 Then
                a = a & "  "
            ElseIf Len(Sublukasjon(i).Text) = 1 Then
                a = a & Sublukasjon(i).Text & " "
            ElseIf Len(Sublukasjon(i).Text) = 2 Then
                a = a & Sublukasjon(i).Text
            End If
            i = i + 1
        Loop
        If a <> "" Then
            aSublukasjon(Side) = a
        End If

        a = ""
        i = 0
        Do While i <= 47
            If Len(Perkusjon(i).Text) = 0 Then
                a = a & "  "
            ElseIf Len(Perkusjon(i).Text) = 1 Then
                a = a & Perkusjon(i).Text & " "
            ElseIf Len(Perkusjon(i).Text) = 2 Then
                a = a & Perkusjon(i).Text
            End If
            i = i + 1
        Loop
        If a <> "" Then
            aPerkusjon(Side) = a
        End If

        a = ""
        i = 0
        Do While i <= 47
            If Len(Farge(i).Text) = 0 Then
                a = a & "  "
            ElseIf Len(Farge(i).Text) = 1 Then
                a = a & Farge(i).Text & " "
            ElseIf Len(Farge(i).Text) = 2 Then
                a = a & Farge(i).Text
            End If
            i = i + 1
        Loop
        If a <> "" Then
            aFarge(Side) = a
        End If

        a = ""
        i = 0
        Do While i <= 47
            If Len(Sensibilitet(i).Text) = 0 Then
                a = a & "  "
            ElseIf Len(Sensibilitet(i).Text) = 1 Then
                a = a & Sensibilitet(i).Text & " "
            ElseIf Len(Sensibilitet(i).Text) = 2 Then
                a = a & Sensibilitet(i).Text
            End If
            i = i + 1
        Loop
        If a <> "" Then
            aSensibilitet(Side) = a
        End If

        ' txtRontgen(k) is copied unchanged into aRontgenk, with no padding or length limit.
        aRontgen0(Side) = txtRontgen(0).Text
        aRontgen1(Side) = txtRontgen(1).Text
        aRontgen2(Side) = txtRontgen(2).Text
        aRontgen3(Side) = txtRontgen(3).Text
        aRontgen4(Side) = txtRontgen(4).Text
        aRontgen5(Side) = txtRontgen(5).Text
        aRontgen6(Side) = txtRontgen(6).Text
        aRontgen7(Side) = txtRontgen(7).Text

    End Sub

    ''' <summary>
    ''' Finds the first date box, in order 0 to 7, that holds a valid date, then starts tab order
    ''' and focus at the first row of that box's block (row 6 × box index). Example: box 0 empty and
    ''' box 1 dated gives Sideteller 1, SettTabStart(6) and focus on Tann(6). When no box holds a
    ''' date, Sideteller keeps its default 0, so entry starts at row 0.
    ''' </summary>
    Private Sub SettStart()
        Dim Sideteller As Short
        Dim i As Short

        If IsDate(cboDato0.Value) Then
            Sideteller = 0
        ElseIf IsDate(cboDato1.Value) Then
            Sideteller = 1
        ElseIf IsDate(cboDato2.Value) Then
            Sideteller = 2
        ElseIf IsDate(cboDato3.Value) Then
            Sideteller = 3
        ElseIf IsDate(cboDato4.Value) Then
            Sideteller = 4
        ElseIf IsDate(cboDato5.Value) Then
            Sideteller = 5
        ElseIf IsDate(cboDato6.Value) Then
            Sideteller = 6
        ElseIf IsDate(cboDato7.Value) Then
            Sideteller = 7
        End If

        If Sideteller = 0 Then
            i = 0
            SettTabStart(i)
            Tann(0).Focus()
        ElseIf Sideteller = 1 Then
            i = 6
            SettTabStart(i)
            Tann(6).Focus()
        ElseIf Sideteller = 2 Then
            i = 12
            SettTabStart(i)
            Tann(12).Focus()
        ElseIf Sideteller = 3 Then
            i = 18
            SettTabStart(i)
            Tann(18).Focus()
        ElseIf Sideteller = 4 Then
            i = 24
            SettTabStart(i)
            Tann(24).Focus()
        ElseIf Sideteller = 5 Then
            i = 30
            SettTabStart(i)
            Tann(30).Focus()
        ElseIf Sideteller = 6 Then
            i = 36
            SettTabStart(i)
            Tann(36).Focus()
        ElseIf Sideteller = 7 Then
            i = 42
            SettTabStart(i)
            Tann(42).Focus()
        Else
            If Not IsDate(cboDato0.Value) Then
                i = 0
                SettTabStart(i)
                Tann(0).Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Numbers TabIndex from 0 upward, six controls per row, from row Start to row 47, in the order
    ''' tooth, Lukasjon, Sublukasjon, Perkusjon, Farge, Sensibilitet. Rows before Start are not
    ''' touched and keep whatever TabIndex they already had.
    ''' </summary>
    Private Sub SettTabStart(ByRef Start As Short)
        Dim TabStart As Short
        Dim i As Short

        TabStart = 0
        ' Example with Start = 6: Tann(6) gets 0 and Sensibilitet(6) gets 5, then Tann(7) gets 6.
        ' With Start = 0 the indices run from 0 to 287.
        For i = Start To 47
            Tann(i).TabIndex = TabStart
            TabStart = TabStart + 1
            Lukasjon(i).TabIndex = TabStart
            TabStart = TabStart + 1
            Sublukasjon(i).TabIndex = TabStart
            TabStart = TabStart + 1
            Perkusjon(i).TabIndex = TabStart
            TabStart = TabStart + 1
            Farge(i).TabIndex = TabStart
            TabStart = TabStart + 1
            Sensibilitet(i).TabIndex = TabStart
            TabStart = TabStart + 1
        Next i
    End Sub

    ''' <summary>
    ''' Loads element Side of the page arrays into the controls, the reverse of PutArray. It then
    ''' derives the date boxes, tab order and frame colours from which blocks have tooth entries. On
    ''' Error Resume Next lets later steps run when a single assignment fails.
    ''' </summary>
    Private Sub ShowArray(ByRef Side As Short)
        On Error Resume Next

        Dim M As String
        Dim i, Sideteller As Short
        Dim Inne As String

        ' A stored value that is not a valid date clears the box text instead of setting Value.
        If IsDate(aDato0(Side)) Then
            cboDato0.Value = aDato0(Side)
        Else
            cboDato0.Text = ""
        End If
        If IsDate(aDato1(Side)) Then
            cboDato1.Value = aDato1(Side)
        Else
            cboDato1.Text = ""
        End If
        If IsDate(aDato2(Side)) Then
            cboDato2.Value = aDato2(Side)
        Else
            cboDato2.Text = ""
        End If
        If IsDate(aDato3(Side)) Then
            cboDato3.Value = aDato3(Side)
        Else
            cboDato3.Text = ""
        End If
        If IsDate(aDato4(Side)) Then
            cboDato4.Value = aDato4(Side)
        Else
            cboDato4.Text = ""
        End If
        If IsDate(aDato5(Side)) Then
            cboDato5.Value = aDato5(Side)
        Else
            cboDato5.Text = ""
        End If
        If IsDate(aDato6(Side)) Then
            cboDato6.Value = aDato6(Side)
        Else
            cboDato6.Text = ""
        End If
        If IsDate(aDato7(Side)) Then
            cboDato7.Value = aDato7(Side)
        Else
            cboDato7.Text = ""
        End If

        ' Row i reads the two characters starting at position 2i+1 and trims the spaces PutArray
        ' added. Example: "1   23" gives rows "1", "" and "23". A Null element skips the whole
        ' column and leaves its controls as they were.
        If Not IsDBNull(aTenner(Side)) Then
            M = aTenner(Side)
            i = 0
            Sideteller = 1
            Do While i <= 47
                ' Mid returns a shorter or empty string past the end of M, so a short stored
                ' string leaves the later rows blank.
                Inne = Mid(M, Sideteller, 2)
                Tann(i).Text = LTrim(RTrim(Inne))
                Sideteller = Sideteller + 2
                i = i + 1
            Loop
        End If

        If Not IsDBNull(aLukasjon(Side)) Then
            M = aLukasjon(Side)
            i = 0
            Sideteller = 1
            Do While i <= 47
                Inne = Mid(M, Sideteller, 2)
                Lukasjon(i).Text = LTrim(RTrim(Inne))
                Sideteller = Sideteller + 2
                i = i + 1
            Loop
        End If

        If Not IsDBNull(aSublukasjon(Side)) Then
            M = aSublukasjon(Side)
            i = 0
            Sideteller = 1
            Do While i <= 47
                Inne = Mid(M, Sideteller, 2)
                Sublukasjon(i).Text = LTrim(RTrim(Inne))
                Sideteller = Sideteller + 2
                i = i + 1
            Loop
        End If

        If Not IsDBNull(aPerkusjon(Side)) Then
            M = aPerkusjon(Side)
            i = 0
            Sideteller = 1
            Do While i <= 47
                Inne = Mid(M, Sideteller, 2)
                Perkusjon(i).Text = LTrim(RTrim(Inne))
                Sideteller = Sideteller + 2
                i = i + 1
            Loop
        End If

        If Not IsDBNull(aFarge(Side)) Then
            M = aFarge(Side)
            i = 0
            Sideteller = 1
            Do While i <= 47
                Inne = Mid(M, Sideteller, 2)
                Farge(i).Text = LTrim(RTrim(Inne))
                Sideteller = Sideteller + 2
                i = i + 1
            Loop
        End If
        If Not IsDBNull(aSensibilitet(Side)) Then
            M = aSensibilitet(Side)
            i = 0
            Sideteller = 1
            Do While i <= 47
                Inne = Mid(M, Sideteller, 2)
                Sensibilitet(i).Text = LTrim(RTrim(Inne))
                Sideteller = Sideteller + 2
                i = i + 1
            Loop
        End If

        ' The eight report boxes are restored from aRontgen0 to aRontgen7 with no checks.
        txtRontgen(0).Text = aRontgen0(Side)
        txtRontgen(1).Text = aRontgen1(Side)
        txtRontgen(2).Text = aRontgen2(Side)
        txtRontgen(3).Text = aRontgen3(Side)
        txtRontgen(4).Text = aRontgen4(Side)
        txtRontgen(5).Text = aRontgen5(Side)
        txtRontgen(6).Text = aRontgen6(Side)
        txtRontgen(7).Text = aRontgen7(Side)


        'Blanker ut boksene for dato som ikke inneholder noe
        Dim TreffTann As Boolean

        ' Date box k covers tooth rows 6k to 6k+5. If all six are empty, the date text is cleared
        ' even when a valid date was just restored.
        TreffTann = False
        For i = 0 To 5
            If Tann(i).Text <> "" Then
                TreffTann = True
                Exit For
            End If
        Next i
        If Not TreffTann Then
            cboDato0.Text = ""
        End If

        TreffTann = False
        For i = 6 To 11
            If Tann(i).Text <> "" Then
                TreffTann = True
                Exit For
            End If
        Next i
        If Not TreffTann Then
            cboDato1.Text = ""
        End If

        TreffTann = False
        For i = 12 To 17
            If Tann(i).Text <> "" Then
                TreffTann = True
                Exit For
            End If
        Next i
        If Not TreffTann Then
            cboDato2.Text = ""
        End If

        TreffTann = False
        For i = 18 To 23
            If Tann(i).Text <> "" Then
                TreffTann = True
                Exit For
            End If
        Next i
        If Not TreffTann Then
            cboDato3.Text = ""
        End If

        TreffTann = False
        For i = 24 To 29
            If Tann(i).Text <> "" Then
                TreffTann = True
                Exit For
            End If
        Next i
        If Not TreffTann Then
            cboDato4.Text = ""
        End If

        TreffTann = False
        For i = 30 To 35
            If Tann(i).Text <> "" Then
                TreffTann = True
                Exit For
            End If
        Next i
        If Not TreffTann Then
            cboDato5.Text = ""
        End If

        TreffTann = False
        For i = 36 To 41
            If Tann(i).Text <> "" Then
                TreffTann = True
                Exit For
            End If
        Next i
        If Not TreffTann Then
            cboDato6.Text = ""
        End If

        TreffTann = False
        For i = 42 To 47
            If Tann(i).Text <> "" Then
                TreffTann = True
                Exit For
            End If
        Next i
        If Not TreffTann Then
            cboDato7.Text = ""
        End If

        ' DoEvents lets pending window messages run before the tab order is rebuilt.
        ' SettTabStart(0) is the default when no block is empty.
        System.Windows.Forms.Application.DoEvents()
        Sideteller = 0
        SettTabStart(0)
        i = 0
        ' Checks blocks at rows 0, 6, ..., 42 and stops at the first one with no tooth entry. That
        ' block gets the current date and time, and tab order starts at its first row. Example:
        ' blocks 0 and 1 filled and block 2 empty gives cboDato2 = Now and SettTabStart(12).
        Do While i <= 42
            TreffTann = False
            For Sideteller = i To i + 5
                If Tann(Sideteller).Text <> "" Then
                    TreffTann = True
                    Exit For
                End If
            Next Sideteller
            If Not TreffTann Then
                Select Case i
                    Case 0
                        ' Assigning Now overrides the blanking done above, so exactly one empty
                        ' block, the first, shows a date again.
                        cboDato0.Value = Now
                    Case 6
                        cboDato1.Value = Now
                    Case 12
                        cboDato2.Value = Now
                    Case 18
                        cboDato3.Value = Now
                    Case 24
                        cboDato4.Value = Now
                    Case 30
                        cboDato5.Value = Now
                    Case 36
                        cboDato6.Value = Now
                    Case 42
                        cboDato7.Value = Now
                End Select
                ' Each branch repeats the current block start, so the Exit Do leaves tab order
                ' starting at the block that was just dated.
                If i = 0 Then
                    i = 0
                    SettTabStart(0)
                    Exit Do
                ElseIf i = 6 Then
                    i = 6
                    SettTabStart(6)
                    Exit Do
                ElseIf i = 12 Then
                    i = 12
                    SettTabStart(12)
                    Exit Do
                ElseIf i = 18 Then
                    i = 18
                    SettTabStart(18)
                    Exit Do
                ElseIf i = 24 Then
                    i = 24
                    SettTabStart(24)
                    Exit Do
                ElseIf i = 30 Then
                    i = 30
                    SettTabStart(30)
                    Exit Do
                ElseIf i = 36 Then
                    i = 36
                    SettTabStart(36)
                    Exit Do
                ElseIf i = 42 Then
                    i = 42
                    SettTabStart(42)
                    Exit Do
                End If
            End If
            Sideteller = Sideteller + 1
            i = i + 6
        Loop

        'Status Fargekoding av felt hvor dato erstattes med dagens dato.
        For i = 0 To 7
            ' Every frame is first set to True and is set to False only when its date box holds a
            ' date earlier than today.
            SetFrameStatus(i, True)
            Select Case i
                Case 0
                    ' The box value is compared with today's short-date text, which stands for
                    ' midnight. A block stamped with Now therefore keeps True, while an earlier
                    ' saved date gives False.
                    If cboDato0.Value < VB6.Format(Now, "Short Date") Then
                        SetFrameStatus(i, False)
                    End If
                Case 1
                    If cboDato1.Value < VB6.Format(Now, "Short Date") Then
                        SetFrameStatus(i, False)
                    End If
                Case 2
                    If cboDato2.Value < VB6.Format(Now, "Short Date") Then
                        SetFrameStatus(i, False)
                    End If
                Case 3
                    If cboDato3.Value < VB6.Format(Now, "Short Date") Then
                        SetFrameStatus(i, False)
                    End If
                Case 4
                    If cboDato4.Value < VB6.Format(Now, "Short Date") Then
                        SetFrameStatus(i, False)
                    End If
                Case 5
                    If cboDato5.Value < VB6.Format(Now, "Short Date") Then
                        SetFrameStatus(i, False)
                    End If
                Case 6
                    If cboDato6.Value < VB6.Format(Now, "Short Date") Then
                        SetFrameStatus(i, False)
                    End If
                Case 7
                    If cboDato7.Value < VB6.Format(Now, "Short Date") Then
                        SetFrameStatus(i, False)
                    End If
            End Select
        Next i

        ' On page 2, the first date box is blanked when page 1's last date slot, aDato7(1), holds
        ' no valid date.
        If Side = 2 Then
            If Not IsDate(aDato7(1)) Then
                cboDato0.Text = ""
            End If
        End If

    End Sub

End Class
