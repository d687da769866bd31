' Converts stored chart values into the fixed-width character strings that grid columns take. The
' single private function receives a format code and a variable list of values. It picks one
' layout per code: one character per value, padded cells with spacing, rearranged 8-character
' cells, cells built from groups of four flag values, or a 192-character string walked in a fixed
' order. Each branch appends to the function's return value as it goes, and any runtime error is
' passed to ClassError.
Partial Public Class BPerios
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' intType picks the layout: 1, 2 and 5 share one branch, as do 6 and 11, 9 and 12, and 8 and
    ''' 10. Codes without a Case, such as 13, fall through and return Nothing. strValues may hold
    ''' DBNull, and every branch except 8/10 treats DBNull as blanks. With no values at all, UBound
    ''' is -1, so the loops do not run and Nothing is returned.
    ''' </summary>
    Private Function ConvPerioValue(ByVal intType As Short, ByVal ParamArray strValues() As Object) As String
        ' ***************************************************************************************
        ' Rutine  : ConvPerioValue
        ' Oppgave : Konvertere en strengverdi til form som kan settes inn i kolonner feks 5A(1)
        '           Konverterer fra high nr til vanlig verdi.
        ' Retur   : Strengverdi som kan settes inn i grid-kol.
        ' ***************************************************************************************
        On Error GoTo ConvPerioValue_Error

        Dim intValEnd As Short
        Dim intArrayRow As Short
        ' Cell width in characters for the current row, or the length that padding targets.
        Dim intHighNo As Short
        Dim strValue As String
        Dim intSpaceNo As Short
        Dim intPos As Short
        Dim strChar As String
        ' Counts values toward a group of four in the 9/12 branch, and holds the 1-to-8 cycle
        ' position in the 8/10 branch.
        Dim intStartPos As Short
        ' Number of finished 8-character groups in the 9/12 branch, which picks the layout of the
        ' next group.
        Dim intOffset As Short
        ' Collects one character per value until four are gathered for the 9/12 branch.
        Dim strOneValue As String

        Select Case intType
            Case 1, 2, 5

                ' Resept, Henvisn., Legejournal, Innkallingsbrev.
                ' Setter inn mellomrom der det mangler data
                ' Setter inn 1 der charverdi ikke er 1,0 eller " "
                intValEnd = UBound(strValues)
                ' Gives exactly one character per value, so the result length equals the value
                ' count. For example, values "2", DBNull and "X" give "2 1".
                For intArrayRow = 0 To intValEnd

                    ' Kontrollere at det ligger en verdi pŒ denne raden.
                    If IsDBNull(strValues(intArrayRow)) Then

                        ConvPerioValue = ConvPerioValue & Space(1)
                    ElseIf strValues(intArrayRow) = vbNullString Then

                        ConvPerioValue = ConvPerioValue & Space(1)
                    Else

                        ' Plukker ut 1. char.
                        strChar = Left(strValues(intArrayRow), 1)
                        ' Only space and 0 to 3 pass through; any other first character becomes
                        ' "1".
                        If strChar = " " _
                        Or strChar = "0" _
                        Or strChar = "1" _
                        Or strChar = "2" _
                        Or strChar = "3" Then

                            ConvPerioValue = ConvPerioValue & Left(strValues(intArrayRow), 1)
                        Else

                            ConvPerioValue = ConvPerioValue & "1"
                        End If
                    End If
                Next intArrayRow

            ' Rows 0 to 5 are three-character cells and later rows are two-character cells; rows 0
            ' and 3 get a four-space lead-in. For example, row 0 = "1" gives "    1  ".
            Case 3

                ' Resept, Henvisn., Legejournal, Innkallingsbrev.
                ' Peridontalstatus
                ' PŒ antall tenner.
                ' * Setter inn mellomrom der det ikke er verdier i array.
                ' * Der hvor det er noe lagt til, alle unntatt bunnlinjen, center og endre til 
                '   - " " der det ikke er en 1,0 eller space.
                ' * Ã…t.
                ' * Resten settes inn som den er. Tanntabellordet er feil lest inn allerede.

                intHighNo = 3
                intValEnd = UBound(strValues)

                For intArrayRow = 0 To intValEnd
                    ' Ã…t
                    If intArrayRow = 6 Then
                        ' From row 6 on, the width stays 2 for every later row, because it is
                        ' never set back to 3.
                        intHighNo = 2
                    End If

                    ' Felt.
                    If IsDBNull(strValues(intArrayRow)) Then

                        ' Setter inn mellomrom for Ã¥ fylle ut for ikke brukte Œrer og linjen over.
                        strValue = vbNullString
                    Else
                        strValue = strValues(intArrayRow)
                        ' Rows 6 and 11 are reversed before padding, so "12" is read as "21".
                        If intArrayRow = 6 _
                        Or intArrayRow = 11 Then

                            strValue = StrReverse(strValue)
                        End If
                    End If


                    ' Fyller strengen ut til intHighNo.
                    intSpaceNo = Len(strValue)
                    ' Pads only and never truncates; a longer value is cut later because only its
                    ' first intHighNo characters are read.
                    While intSpaceNo < intHighNo
                        strValue = strValue & Space(1)
                        intSpaceNo = intSpaceNo + 1
                    End While

                    ' Ruter ut mellomrom Œt og tann - alle andre tenner skal rutes ut.
                    If intArrayRow = 0 _
                    Or intArrayRow = 3 Then

                        ' Adds a four-space lead-in before rows 0 and 3 in this branch and in the
                        ' type 4 branch.
                        ConvPerioValue = ConvPerioValue & Space(4)
                    End If

                    For intPos = 1 To intHighNo

                        strChar = Mid(strValue, intPos, 1)
                        If strChar = " " _
                        Or strChar = "0" _
                        Or strChar = "1" _
                        Or strChar = "2" _
                        Or strChar = "3" Then

                            ConvPerioValue = ConvPerioValue & Mid(strValue, intPos, 1)
                        Else
                            ' Any character outside space and 0 to 3 is shown as "1", so the grid
                            ' only ever receives these five characters.
                            ConvPerioValue = ConvPerioValue & "1"
                        End If
                    Next intPos
                Next intArrayRow

            Case 4

                ' Resept, Henvisn., Legejournal, Innkallingsbrev.
                ' Periontalstatus
                ' PŒ flate, Setter inn mellmrom der det ikke er verdier i array.
                ' * Der hvor det er noe lagt til, alle unntatt bunnlinjen, center og endre til 
                '   - " " der det ikke er en 1,0 eller space.
                ' * Ã…t.
                ' * Resten settes inn som den er. Tanntabellordet er feil lest inn allerede.

                intValEnd = UBound(strValues)
                For intArrayRow = 0 To intValEnd
                    If IsDBNull(strValues(intArrayRow)) Then
                        strValue = vbNullString
                    Else
                        strValue = strValues(intArrayRow)
                    End If

                    ' Empty or DBNull values become a single space, so Left below always yields
                    ' one character.
                    If strValue = vbNullString Then
                        strValue = Space(1)
                    End If

                    Select Case intArrayRow

                        ' Rows 0 to 5 centre the first character in three cells. For example, "5"
                        ' gives " 5 ", which is output as " 1 " because 5 is outside the allowed
                        ' set.
                        Case 0 To 5
                            intHighNo = 3
                            strValue = Space(1) & Left(strValue, 1) & Space(1)
                        ' Later rows use two cells, with the character in the second.
                        Case Else
                            intHighNo = 2
                            strValue = Space(1) & Left(strValue, 1)
                    End Select

                    ' Ã…t.
                    If intArrayRow = 0 _
                    Or intArrayRow = 3 Then

                        ConvPerioValue = ConvPerioValue & Space(4)
                    End If

                    For intPos = 1 To intHighNo

                        strChar = Mid(strValue, intPos, 1)
                        If strChar = " " _
                        Or strChar = "0" _
                        Or strChar = "1" _
                        Or strChar = "2" _
                        Or strChar = "3" Then

                            ConvPerioValue = ConvPerioValue & Mid(strValue, intPos, 1)
                        Else
                            ConvPerioValue = ConvPerioValue & "1"
                        End If
                    Next intPos
                Next intArrayRow

            ' Each row becomes an 8-character cell whose order depends on the row band. Rows 0 to
            ' 7 are kept as they are. Rows 8 to 15 reverse characters 1 to 3 and 4 to 6 in place.
            ' Rows 16 to 23 also swap those two triples. Rows 24 and on swap the triples without
            ' reversing them. The last two characters always stay at the end.
            Case 6, 11

                ' Resept, Henvisn., Legejournal, Innkallingsbrev.
                ' Peridontalstatus, Personkort
                ' * Setter inn space der det ikke er lagt til verdi eller der det er mangler i array.
                ' * Legger til 8. char i tomme verdier.
                ' * Der hvor det er noe lagt til, unntatt bunnlinjen, center, og endre til 
                '   - " " der det ikke er en 1,0 eller space.

                intHighNo = 8
                intValEnd = UBound(strValues)
                For intArrayRow = 0 To intValEnd

                    If IsDBNull(strValues(intArrayRow)) Then
                        strValue = vbNullString
                    Else
                        strValue = strValues(intArrayRow)
                    End If

                    ' Fyller strengen ut til intHighNo.
                    intSpaceNo = Len(strValue)
                    While intSpaceNo < intHighNo
                        strValue = strValue & Space(1)
                        intSpaceNo = intSpaceNo + 1
                    End While


                    Select Case intArrayRow

                        Case 0 To 7
                            strValue = strValue
                        Case 8 To 15
                            ' Right takes the last two characters of the whole padded value, so
                            ' for values longer than 8 they are not characters 7 and 8. For
                            ' example, "ABCDEF12" gives "CBAFED12".
                            strValue = StrReverse(Left(strValue, 3)) & _
                            StrReverse(Mid(strValue, 4, 3)) & _
                            Right(strValue, 2)
                        Case 16 To 23
                            strValue = StrReverse(Mid(strValue, 4, 3)) & _
                            StrReverse(Left(strValue, 3)) & _
                            Right(strValue, 2)
                        Case Else
                            strValue = Mid(strValue, 4, 3) & _
                            Left(strValue, 3) & _
                            Right(strValue, 2)
                    End Select

                    ' Type 6 keeps digits, a to c and space, uppercased, and turns anything else
                    ' into "1". Type 11 shows only C as "1" and blanks the rest. For example,
                    ' "CBAFED12" gives "CBA11112" for type 6 and "1" followed by seven spaces for
                    ' type 11.
                    Select Case intType

                        Case 6

                            For intPos = 1 To intHighNo

                                strChar = Mid(strValue, intPos, 1)
                                Select Case strChar
                                    Case " ", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "a", "A", "b", "B", "c", "C"

                                        ConvPerioValue = ConvPerioValue & UCase(Mid(strValue, intPos, 1))
                                    Case Else
                                        ConvPerioValue = ConvPerioValue & "1"
                                End Select
                            Next intPos

                        Case Else

                            For intPos = 1 To intHighNo

                                strChar = Mid(strValue, intPos, 1)
                                If strChar = "C" _
                                Or strChar = "c" Then

                                    ConvPerioValue = ConvPerioValue & "1"
                                Else
                                    ConvPerioValue = ConvPerioValue & Space(1)
                                End If
                            Next intPos
                    End Select
                Next intArrayRow

            ' Only characters 1 to 4 of each padded value are used, and they are spread into the
            ' 8-character pattern space, c, two spaces, c, space, c, c. The row band decides which
            ' source character goes into each slot.
            Case 7

                intHighNo = 8
                intValEnd = UBound(strValues)
                For intArrayRow = 0 To intValEnd

                    If IsDBNull(strValues(intArrayRow)) Then
                        strValue = vbNullString
                    Else
                        strValue = strValues(intArrayRow)
                    End If

                    ' Fyller strengen ut til intHighNo.
                    intSpaceNo = Len(strValue)
                    While intSpaceNo < intHighNo
                        strValue = strValue & Space(1)
                        intSpaceNo = intSpaceNo + 1
                    End While


                    Select Case intArrayRow

                        Case 0 To 7
                            ' For example, "abcd" in row 0 becomes " a  d bc" and is output as " A
                            ' 1 BC", because d is outside the allowed set.
                            strValue = Space(1) & Mid(strValue, 1, 1) & _
                            Space(2) & Mid(strValue, 4, 1) & _
                            Space(1) & Mid(strValue, 2, 1) & _
                            Mid(strValue, 3, 1)
                        Case 8 To 15
                            strValue = Space(1) & Mid(strValue, 1, 1) & _
                            Space(2) & Mid(strValue, 4, 1) & _
                            Space(1) & Mid(strValue, 3, 1) & _
                            Mid(strValue, 2, 1)
                        Case 16 To 23
                            strValue = Space(1) & Mid(strValue, 4, 1) & _
                            Space(2) & Mid(strValue, 1, 1) & _
                            Space(1) & Mid(strValue, 3, 1) & _
                            Mid(strValue, 2, 1)
                        Case Else
                            strValue = Space(1) & Mid(strValue, 4, 1) & _
                            Space(2) & Mid(strValue, 1, 1) & _
                            Space(1) & Mid(strValue, 2, 1) & _
                            Mid(strValue, 3, 1)
                    End Select

                    For intPos = 1 To intHighNo

                        strChar = Mid(strValue, intPos, 1)
                        Select Case strChar
                            Case " ", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "a", "A", "b", "B", "c", "C"

                                ConvPerioValue = ConvPerioValue & UCase(Mid(strValue, intPos, 1))
                            Case Else
                                ConvPerioValue = ConvPerioValue & "1"
                        End Select
                    Next intPos
                Next intArrayRow

            ' Each value becomes one flag character. Every four flags are laid out as an
            ' 8-character cell, using the same band patterns as type 7, chosen by the group count
            ' instead of the row. A final group with fewer than four values never reaches the
            ' output.
            Case 9, 12

                intHighNo = 8
                intStartPos = 1
                intOffset = 0

                intValEnd = UBound(strValues)
                For intArrayRow = 0 To intValEnd

                    ' DBNull counts as an unset flag and still moves the group position forward,
                    ' so the groups stay aligned.
                    If IsDBNull(strValues(intArrayRow)) Then

                        strOneValue = strOneValue & Space(1)
                    Else
                        Select Case intType
                            Case 12
                                ' Only these exact values set the flag for type 12; any other
                                ' value, including the type 9 value, gives a space.
                                Select Case strValues(intArrayRow)
                                    Case "8421631", "192"

                                        strOneValue = strOneValue & "1"
                                    Case Else
                                        strOneValue = strOneValue & Space(1)
                                End Select
                            Case 9
                                ' Type 9 recognises a single value; everything else is a blank.
                                If strValues(intArrayRow) = "14737632" Then
                                    strOneValue = strOneValue & "1"
                                Else
                                    strOneValue = strOneValue & Space(1)
                                End If
                        End Select
                    End If

                    intStartPos = intStartPos + 1
                    ' After the fourth value of a group, the cell is emitted. For example, flags
                    ' "1", " ", " ", "1" in group 0 give " 1  1   ".
                    If intStartPos = 5 Then

                        Select Case intOffset

                            Case 0 To 7
                                strValue = Space(1) & Mid(strOneValue, 1, 1) & _
                                Space(2) & Mid(strOneValue, 4, 1) & _
                                Space(1) & Mid(strOneValue, 2, 1) & _
                                Mid(strOneValue, 3, 1)
                            Case 8 To 15
                                strValue = Space(1) & Mid(strOneValue, 1, 1) & _
                                Space(2) & Mid(strOneValue, 4, 1) & _
                                Space(1) & Mid(strOneValue, 3, 1) & _
                                Mid(strOneValue, 2, 1)
                            Case 16 To 23
                                strValue = Space(1) & Mid(strOneValue, 4, 1) & _
                                Space(2) & Mid(strOneValue, 1, 1) & _
                                Space(1) & Mid(strOneValue, 3, 1) & _
                                Mid(strOneValue, 2, 1)
                            Case Else
                                strValue = Space(1) & Mid(strOneValue, 4, 1) & _
                                Space(2) & Mid(strOneValue, 1, 1) & _
                                Space(1) & Mid(strOneValue, 2, 1) & _
                                Mid(strOneValue, 3, 1)
                        End Select

                        ConvPerioValue = ConvPerioValue & strValue
                        ' Clearing the buffer and counters here is what lets the next four values
                        ' start a new cell; without it, Mid would keep reading the first group.
                        strOneValue = vbNullString
                        intStartPos = 1
                        intOffset = intOffset + 1
                    End If

                Next intArrayRow

            ' Only strValues(0) is used, padded to 192 characters. The loop runs 256 times in
            ' cycles of 8: steps 1 to 6 each output the character at intPos, and steps 7 and 8
            ' output spaces. So each of the 32 cycles reads six source characters, and the result
            ' is 256 characters long.
            Case 8, 10

                intHighNo = 192
                If IsDBNull(strValues(0)) Then
                    strValue = vbNullString
                Else
                    strValue = strValues(0)
                End If

                intSpaceNo = Len(strValue)
                While intSpaceNo < intHighNo
                    strValue = strValue & Space(1)
                    intSpaceNo = intSpaceNo + 1
                End While

                ' The loop runs while intArrayRow is below 257, starting from 1, which gives
                ' exactly 256 output characters.
                intValEnd = 257
                intArrayRow = 1
                ' The walk starts at source position 22. The first cycle reads 22, 23 and 24,
                ' jumps by 46 to 70, reads 70, 71 and 72, then drops by 53 to 19. The next cycle
                ' reads 19 to 21 and 67 to 69, so each cycle moves three places back.
                intPos = 22
                intStartPos = 1

                While intArrayRow < intValEnd

                    Select Case intStartPos
                        ' Steps 7 and 8 of every cycle are spacer columns and do not use intPos.
                        Case 7, 8

                            ConvPerioValue = ConvPerioValue & Space(1)
                        Case Else
                            Select Case intType

                                ' Type 10 uses the wider digit and a-to-c set, like type 6; type 8
                                ' uses only space and 0 to 3, like types 1 to 5.
                                Case 10

                                    Select Case Mid(strValue, intPos, 1)
                                        Case " ", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "a", "A", "b", "B", "c", "C"

                                            ConvPerioValue = ConvPerioValue & UCase(Mid(strValue, intPos, 1))
                                        Case Else
                                            ConvPerioValue = ConvPerioValue & "1"
                                    End Select
                                Case Else

                                    strChar = Mid(strValue, intPos, 1)
                                    If strChar = " " _
                                    Or strChar = "0" _
                                    Or strChar = "1" _
                                    Or strChar = "2" _
                                    Or strChar = "3" Then

                                        ConvPerioValue = ConvPerioValue & Mid(strValue, intPos, 1)
                                    Else
                                        ConvPerioValue = ConvPerioValue & "1"
                                    End If
                            End Select
                    End Select

                    ' After a character is output, intPos moves on according to the step just
                    ' done: step 3 jumps between position blocks, step 6 jumps back to start the
                    ' next cycle, and the other output steps move one place. Steps 7 and 8 leave
                    ' intPos alone.
                    Select Case intStartPos

                        Case 3

                            ' Within Select Case the first matching Case wins, so 145 to 168 is
                            ' tested before the ranges below.
                            Select Case intPos

                                Case 145 To 168
                                    intPos = intPos - 50
                                Case 1 To 24, 97 To 120
                                    intPos = intPos + 46
                                Case 169 To 192
                                    intPos = intPos - 46

                                Case Else

                                    intPos = intPos + 50
                            End Select

                        Case 6

                            ' The single positions 51, 94 and 142 are tested before the ranges
                            ' that contain them, so they get their own jumps.
                            Select Case intPos
                                Case 51
                                    intPos = intPos - 24
                                Case 94
                                    intPos = intPos + 77
                                Case 142
                                    intPos = intPos + 24
                                Case 121 To 144
                                    intPos = intPos + 53
                                Case 97 To 120
                                    intPos = intPos + 43
                                Case 49 To 72, 145 To 168
                                    intPos = intPos - 53

                                Case Else
                                    intPos = intPos - 43
                            End Select

                        Case 7, 8
                            ' Ingen utregning her. Sjekker kun pŒ dette senere.

                        Case Else
                            Select Case intPos

                                ' These blocks are walked upward and the other blocks downward,
                                ' which is why a cycle reads three ascending or three descending
                                ' positions.
                                Case 1 To 24, 49 To 72, 97 To 120, 145 To 168

                                    intPos = intPos + 1
                                Case Else

                                    intPos = intPos - 1
                            End Select
                    End Select
                    intStartPos = intStartPos + 1
                    ' Wraps the step counter so every cycle has exactly eight steps.
                    If intStartPos = 9 Then
                        intStartPos = 1
                    End If
                    intArrayRow = intArrayRow + 1
                End While

        End Select

        ' Exit Function keeps normal flow from running into the error label.
        Exit Function

ConvPerioValue_Error:

        ' On an error, such as an empty value list reaching strValues(0) in the 8/10 branch, the
        ' error goes to ClassError. The function then returns whatever text had been built before
        ' the failure.
        ClassError("BPerio2.Perios", "ConvPerioValue", Err)
        Exit Function

    End Function
End Class
