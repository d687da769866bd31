''' <summary>
''' Provides text layout and currency label helpers. STabFromStr splits a string at LF characters
''' into a 1-based String array and wraps any line longer than 60 characters. It hands each piece to
''' CutIt, which writes the piece into the array and moves the shared line counter forward through
''' its ByRef arguments. GetCurrencyString picks a label from the resource strings by the global
''' OpusLang and the requested coin. It falls back to GetCurrencySymbol for the pound case when
''' OpusLang is not 0 to 4.
''' </summary>
Module Utils

    Enum TypeOfCoin
        OpusCurrencyPound
        OpusCurrencyPence
    End Enum

    ''' <summary>
    ''' Fills rg from index 1 upward and leaves rg(0) unused; the ReDim discards whatever the
    ''' caller's array held. An empty s gives rg(1) = "". A text ending in LF gives one extra empty
    ''' element, because the last pass takes Mid(s, nPos) after that LF.
    ''' </summary>
    Public Sub STabFromStr(ByRef rg() As String, ByRef s As String)

        ' den här funktionen gör en sträng till en matris, den cuttar av rader som är längre än 60

        Dim i As Short
        ' Positions are Short, so an LF found beyond position 32767 raises OverflowException.
        Dim iEndOfLnPos As Short
        ReDim rg(1)

        iEndOfLnPos = InStr(1, s, vbLf) ' kolla efter första LF

        If iEndOfLnPos = 0 And Len(s) <= 60 Then
            ' det var bara en rad 
            rg(1) = s
            Exit Sub
        End If

        Dim sTmp As String, fNotFirstLine As Boolean
        Dim CutOff As Short, MaxRadLngd As Short
        Dim c As Short, nPos As Integer

        nPos = 1
        Do While nPos > 0

            c = c + 1
            If c > UBound(rg) Then
                ReDim Preserve rg(c)
            End If

            If iEndOfLnPos = 0 Then
                ' det var sista raden i texten
                rg(c) = Mid(s, nPos)
            Else
                ' The line stops before the LF, and a CR just before the LF is dropped: for
                ' "ab" & vbCrLf & "cd" the LF is at 4 and the line is "ab".
                rg(c) = Mid(s, nPos, iEndOfLnPos - nPos)
                If Right(rg(c), 1) = vbCr Then rg(c) = Left(rg(c), Len(rg(c)) - 1)
            End If

            ' Each piece is cut at the last space within its first 60 characters, and that space
            ' stays at the end of the piece; the rest is trimmed before the next pass. For a
            ' 70-character line whose last space in range is at 50, rg(c) gets characters 1 to 50
            ' and the trimmed 20-character tail goes to rg(c + 1). With no space in positions 1 to
            ' 60 the cut is forced at 60.
            If Len(rg(c)) > 60 Then
                sTmp = rg(c)
                ' Starts True so the first CutIt call overwrites rg(c) instead of adding a line;
                ' CutIt then clears it, so each later piece moves c forward.
                fNotFirstLine = True
                Do While Len(sTmp) > 0
                    If Len(sTmp) <= 60 Then
                        MaxRadLngd = Len(sTmp)
                    Else
                        MaxRadLngd = 60
                    End If
                    If Len(sTmp) <= 60 Then
                        CutOff = Len(sTmp)
                        CutIt(rg, sTmp, CutOff, c, fNotFirstLine)
                    Else
                        ' får inte plats på en rad, leta efter ett blanktegn
                        For i = MaxRadLngd To 1 Step -1
                            If Mid(sTmp, i, 1) = " " Then
                                CutOff = i
                                CutIt(rg, sTmp, CutOff, c, fNotFirstLine)
                                Exit For
                            End If
                            If i = 1 Then
                                CutOff = MaxRadLngd
                                CutIt(rg, sTmp, CutOff, c, fNotFirstLine)
                                Exit For
                            End If
                        Next
                    End If
                Loop
            End If

            If iEndOfLnPos = 0 Then
                Exit Do
            End If

            nPos = iEndOfLnPos + 1
            iEndOfLnPos = InStr(nPos, s, vbLf)

        Loop


    End Sub

    ''' <summary>
    ''' Writes the first CutPos characters into rg(cntLine) and shortens sTmp in place; the caller's
    ''' wrap loop ends once sTmp is empty.
    ''' </summary>
    Private Sub CutIt(ByRef rg() As String, ByRef sTmp As String, ByRef CutPos As Short, ByRef cntLine As Short, ByRef fFirst As Boolean)

        If Not fFirst Then
            ' det var ingen cut på första spalten så det ska inte läggas på..
            cntLine = cntLine + 1
            If cntLine > UBound(rg) Then
                ReDim Preserve rg(cntLine)
            End If
        End If
        fFirst = False

        rg(cntLine) = Left(sTmp, CutPos)

        sTmp = Trim(Mid(sTmp, CutPos + 1))

    End Sub

    ''' <summary>
    ''' Languages 0 and 2 share one branch, and 0, 1 and 2 all return the same resource string for
    ''' the pound case. For languages outside 0 to 4 the pence case yields an empty string.
    ''' </summary>
    Function GetCurrencyString(Optional ByRef Coin As TypeOfCoin = TypeOfCoin.OpusCurrencyPound) As String

        Select Case OpusLang

            Case 0, 2

                Select Case Coin

                    Case TypeOfCoin.OpusCurrencyPence
                        GetCurrencyString = LoadResString(8277)

                    Case Else
                        GetCurrencyString = LoadResString(8274)

                End Select

            Case 1

                Select Case Coin
        
                    Case TypeOfCoin.OpusCurrencyPence
                        GetCurrencyString = LoadResString(8273)

                    Case Else
                        GetCurrencyString = LoadResString(8274)

                End Select

            Case 3

                Select Case Coin

                    Case TypeOfCoin.OpusCurrencyPence
                        GetCurrencyString = LoadResString(8276)

                    Case Else
                        GetCurrencyString = LoadResString(8275)

                End Select

            Case 4

                Select Case Coin

                    Case TypeOfCoin.OpusCurrencyPence
                        GetCurrencyString = LoadResString(8279)

                    Case Else
                        GetCurrencyString = LoadResString(8278)

                End Select

            Case Else

                Select Case Coin

                    Case TypeOfCoin.OpusCurrencyPence
                        GetCurrencyString = ""
                    Case Else
                        GetCurrencyString = GetCurrencySymbol()

                End Select

        End Select

    End Function

End Module
