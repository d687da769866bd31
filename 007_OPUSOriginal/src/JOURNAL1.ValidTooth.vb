' Validates tooth identifiers, maps numeric main codes to one-letter journal categories, reads the
' highest AnBetID stored in the journal table, and tests codes against a fixed list. The functions
' do not call one another; ValidTooth depends on objWkr.ToothSystem being set, and
' GetLatestAnBetID on the shared AdoCon connection when no connection is passed in.
Partial Public Module JOURNAL1

    Function ValidTooth(ByVal strTooth As String) As Boolean

        ' Tooth system 1 accepts only signed strings of length 2 or 3; any other length, or any
        ' other system value, goes to the FDI number check. A string that matches no case returns
        ' the Boolean default False.
        Select Case objWkr.ToothSystem
            Case 1
                Select Case Len(strTooth)

                    ' A digit 1 to 8 with "+" or "-" on either side, such as "3+" or "-7".
                    Case 2
                        Select Case strTooth
                            Case "1+", "2+", "3+", "4+", "5+", "6+", "7+", "8+", _
                                "+1", "+2", "+3", "+4", "+5", "+6", "+7", "+8", _
                                "-1", "-2", "-3", "-4", "-5", "-6", "-7", "-8", _
                                "1-", "2-", "3-", "4-", "5-", "6-", "7-", "8-"
                                ValidTooth = True
                        End Select

                    ' A two-digit 01 to 05 with a sign on either side, such as "02-" or "+05".
                    Case 3
                        Select Case strTooth
                            Case "01+", "02+", "03+", "04+", "05+", _
                                "+01", "+02", "+03", "+04", "+05", _
                                "-01", "-02", "-03", "-04", "-05", _
                                "01-", "02-", "03-", "04-", "05-"
                                ValidTooth = True
                        End Select


                End Select
            Case Else  'FDI

                ' Text that is not a number returns False, and numbers outside the ranges below fail.
                Dim dblTooth As Double
                If Not Double.TryParse(strTooth, dblTooth) Then Exit Function
                ' Rounding lets decimal input pass, so "11.4" rounds to 11 and is accepted, while
                ' "19" and "50" fall between the ranges and return False.
                Select Case Math.Round(dblTooth)


                    Case 11 To 18, 21 To 28, 31 To 38, 41 To 48,      'Permanent tenner
                         51 To 55, 61 To 65, 71 To 75, 81 To 85       'Primær tenner
                        ValidTooth = True

                End Select
        End Select

    End Function

    ''' <summary>
    ''' Returns "D", "F", "T" or "U" for each listed code and an empty string for any unlisted code,
    ''' so callers can test for empty to detect an unknown code.
    ''' </summary>
    Function JrNavn(ByVal HovedKode As Short) As String

        Select Case HovedKode
            Case 29391
                JrNavn = "D"
            Case 10200
                JrNavn = "D"
            Case 10100
                JrNavn = "D"
            Case 10000
                JrNavn = "D"
            Case 11000
                JrNavn = "D"
            Case 10500
                JrNavn = "D"
            Case 10600
                JrNavn = "D"
            Case 12400
                JrNavn = "D"
            Case 12100
                JrNavn = "D"
            Case 12600
                JrNavn = "D"
            Case 12300
                JrNavn = "D"
            Case 12200
                JrNavn = "D"
            Case 12500
                JrNavn = "D"
            Case 10400
                JrNavn = "D"
            Case 12000
                JrNavn = "D"
            Case 10300
                JrNavn = "D"
            Case 30000
                JrNavn = "F"
            Case 30001
                JrNavn = "F"
            Case 30002
                JrNavn = "F"
            Case 30100
                JrNavn = "T"
            Case 30101
                JrNavn = "T"
            Case 30102
                JrNavn = "T"
            Case 10700
                JrNavn = "D"
            Case 11001
                JrNavn = "D"
            Case 11002
                JrNavn = "D"
            Case 11003
                JrNavn = "D"
            Case 11004
                JrNavn = "D"
            Case 11005
                JrNavn = "D"
            Case 11006
                JrNavn = "D"
            Case 12401
                JrNavn = "D"
            Case 12402
                JrNavn = "D"
            Case 12403
                JrNavn = "D"
            Case 21300
                JrNavn = "U"
            Case 21400
                JrNavn = "U"
            Case 29006
                JrNavn = "D"
            Case 12150
                JrNavn = "D"
            Case Else
                JrNavn = ""
        End Select

    End Function

    Public Function GetLatestAnBetID(Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Integer
        Dim tmpRs As ADODB.Recordset
        tmpRs = New ADODB.Recordset

        ' With no connection argument the module-level AdoCon is used, so that connection must
        ' already be open.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If

        ' A MAX aggregate returns one row even when the journal table is empty, so the EOF branch
        ' below is only a fallback.
        tmpRs.Open("Select max(AnBetID) as MaxAn from journal", tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not tmpRs.EOF Then
            ' The max can be NULL when no rows exist, so the value is passed through IkkeNullTall
            ' before CInt.
            GetLatestAnBetID = CInt(IkkeNullTall(tmpRs.Fields("MaxAn").Value))
        Else
            GetLatestAnBetID = 0
        End If
        tmpRs.Close()

        tmpRs = Nothing
    End Function

    Public Function DoLynet(ByVal Kode As Short) As Boolean
        Select Case Kode
            ' 11000 To 11006 covers the seven codes 11000 through 11006 in one range.
            Case 10000, 10400, 10500, 10600, 10700, 11000 To 11006, 12000, 12150, 12200, 12300, 12500, 12600
                DoLynet = True
            Case 24000, 24100, 24200, 24300, 24500, 25000, 25100, 25500, 26000, 26100, 26200, 26300, 26400, 26500, 26600, 28000, 28100, 28200, 29000, 29100, 29200, 29400, 29600, 29700, 29800, 29850
                DoLynet = True
            Case 10100, 10200, 10300, 20000, 20100, 20200, 20300, 20400, 20500, 20600, 20700, 20800, 20900, 20950, 21100, 21200, 21300, 21400
                DoLynet = True
            ' Every code not listed in the three cases above returns False.
            Case Else
                DoLynet = False
        End Select
    End Function

End Module
