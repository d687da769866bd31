' SettNoRef14..SettNoRef26: frmJrLinje's price members call SettNoRef<year> for the insurance systems IS2014..IS2026
' with the same arguments as SettNoRef13; they repeat the steps of SettNoRef09/10/13. Each year's refund types
' (OpusNRefType14/15/19/25/26; the years without an enum of their own take the latest one before them) are the 13 set's
' types with the same numbers, so each type is paid by the 13 set's rule for it.
Partial Module Norsk

    ''' <summary>
    ''' Computes the refund for one line from the fee charged (Hon), the official fee (OffHon), the
    ''' official refund (OffRef) and a percent chosen by Prosent. It then drops any decimals. When
    ''' Hon is zero or negative, no rule runs and the untouched Double result of 0 is returned.
    ''' </summary>
    Public Function SettNoRef14(ByVal RefType As OpusNRefType14, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        ' RefUtbetalt is the share of OffRef that is paid. It is 1 unless the official refund
        ' exceeds the fee, and then it scales OffRef down to exactly Hon.
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        If Hon > 0 Then
            ' When the official refund is larger than the fee, the refund is cut to the fee. For
            ' example, Hon 800 and OffRef 1000 give RefUtbetalt 0.8, so OffRef * RefUtbetalt =
            ' 800. In this branch OffHon is set to Hon even when it was lower, so OffHon 600
            ' becomes 800 for the percent rules below.
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef
                ' OffHon is passed ByVal, so this cap changes only the local copy and the caller's
                ' value stays as it was.
                OffHon = Hon
            ElseIf OffHon > Hon Then
                ' Here OffRef is within the fee but OffHon is not. The official fee is capped to
                ' the fee charged (Hon 800 and OffHon 1200 give 800), while OffRef stays payable
                ' in full.
                RefUtbetalt = 1
                OffHon = Hon
            Else
                ' Both official amounts are within the fee, so nothing is capped.
                RefUtbetalt = 1
            End If

            ' Pst is computed before the type is checked, so it is worked out even for types whose
            ' rule ignores it. The rules below use it as a percent and divide it by 100.
            Pst = SettRefProsent(Prosent)

            Select Case RefType
                Case OpusNRefType14.Ingen
                    SettNoRef14 = 0
                ' These types pay the official refund, capped at the fee through RefUtbetalt.
                ' Neither Pst nor PasProsent affects them.
                Case OpusNRefType14.PerioA, OpusNRefType14.SAMK, OpusNRefType14.Attrisjon, OpusNRefType14.Hypo, OpusNRefType14.Allergi,
                OpusNRefType14.TannskadeA, OpusNRefType14.RøntgenLege
                    SettNoRef14 = OffRef * RefUtbetalt
                Case OpusNRefType14.BittF
                    ' Only a patient percent of exactly 100 takes this branch, and it pays the
                    ' capped OffHon in full (OffHon * 100 / 100). Any other PasProsent, including
                    ' the default 0, falls to the Pst rule.
                    If PasProsent = 100 Then
                        SettNoRef14 = OffHon * PasProsent / 100
                    Else
                        ' OffRef is used here without RefUtbetalt, so it is not cut to Hon. OffRef
                        ' 1000 with Pst 80 gives 800 whatever Hon is.
                        SettNoRef14 = OffRef * Pst / 100
                    End If
                ' PerioB has its own Case but uses the same formula as the first group.
                Case OpusNRefType14.PerioB
                    SettNoRef14 = OffRef * RefUtbetalt
                ' These percent rules use OffHon after the cap. For example, OffHon 1200, Hon 1000
                ' and Pst 80 give 1000 * 80 / 100 = 800.
                Case OpusNRefType14.LKGSpalte, OpusNRefType14.TannskadeB, OpusNRefType14.MEvne, OpusNRefType14.ErklYrkesskade
                    SettNoRef14 = OffHon * Pst / 100
                Case OpusNRefType14.sMT, OpusNRefType14.TUF, OpusNRefType14.Kreft, OpusNRefType14.IB
                    SettNoRef14 = OffHon * Pst / 100
                ' The percent here is fixed at 75, and neither Prosent nor PasProsent changes it,
                ' so OffHon 1000 gives 750.
                Case OpusNRefType14.TUFKjort
                    SettNoRef14 = OffHon * 75 / 100
                Case OpusNRefType14.YrkesSkade, OpusNRefType14.Krigspensjon, OpusNRefType14.Bitt, OpusNRefType14.Tanntap
                    SettNoRef14 = OffHon * Pst / 100
                ' Any type not named above pays 0, the same as Ingen.
                Case Else
                    SettNoRef14 = 0
            End Select
        End If

        ' Assigning the Double to a String formats it with the current culture. With a comma
        ' decimal separator, 812.5 becomes "812,5", and only "812" is converted back, so decimals
        ' are cut rather than rounded. With a period separator the string has no comma, and the
        ' value keeps its decimals.
        str = SettNoRef14
        If InStr(str, ",", vbTextCompare) > 0 Then
            ' The text before the first comma is converted back to Double as the return value.
            ' Negative results are cut toward zero as well, so -812,5 gives -812.
            SettNoRef14 = Split(str, ",")(0)
        End If
    End Function

    ''' <summary>
    ''' These are the same steps as SettNoRef14, over OpusNRefType15. SettNoRef16, 17 and 18 pass
    ''' their arguments straight to this function, so any change here applies to four years.
    ''' </summary>
    Public Function SettNoRef15(ByVal RefType As OpusNRefType15, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        If Hon > 0 Then
            ' This is the same fee cap as in SettNoRef14. For example, Hon 500 and OffRef 600 give
            ' RefUtbetalt 500/600 and a paid refund of 500.
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef
                OffHon = Hon
            ElseIf OffHon > Hon Then
                RefUtbetalt = 1
                OffHon = Hon
            Else
                RefUtbetalt = 1
            End If

            Pst = SettRefProsent(Prosent)

            Select Case RefType
                Case OpusNRefType15.Ingen
                    SettNoRef15 = 0
                Case OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi,
                OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                    SettNoRef15 = OffRef * RefUtbetalt
                Case OpusNRefType15.BittF
                    ' As in SettNoRef14, only PasProsent 100 pays the capped OffHon in full. Every
                    ' other value pays OffRef * Pst / 100 with no cut to Hon.
                    If PasProsent = 100 Then
                        SettNoRef15 = OffHon * PasProsent / 100
                    Else
                        SettNoRef15 = OffRef * Pst / 100
                    End If
                Case OpusNRefType15.PerioB
                    SettNoRef15 = OffRef * RefUtbetalt
                Case OpusNRefType15.LKGSpalte, OpusNRefType15.TannskadeB, OpusNRefType15.MEvne, OpusNRefType15.ErklYrkesskade
                    SettNoRef15 = OffHon * Pst / 100
                Case OpusNRefType15.sMT, OpusNRefType15.TUF, OpusNRefType15.Kreft, OpusNRefType15.IB
                    SettNoRef15 = OffHon * Pst / 100
                Case OpusNRefType15.TUFKjort
                    ' This is a fixed 75 percent of the capped OffHon, independent of Prosent.
                    SettNoRef15 = OffHon * 75 / 100
                Case OpusNRefType15.YrkesSkade, OpusNRefType15.Krigspensjon, OpusNRefType15.Bitt, OpusNRefType15.Tanntap
                    SettNoRef15 = OffHon * Pst / 100
                Case Else
                    SettNoRef15 = 0
            End Select
        End If

        ' Decimals are dropped here only when the culture writes a comma, as in SettNoRef14.
        str = SettNoRef15
        If InStr(str, ",", vbTextCompare) > 0 Then
            SettNoRef15 = Split(str, ",")(0)
        End If
    End Function

    ' The same rule as SettNoRef15 (the year changed no type).
    Public Function SettNoRef16(ByVal RefType As OpusNRefType15, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        ' Arguments pass through unchanged, so a caller that omits Prosent or PasProsent gets this
        ' function's defaults, Ref0 and 0, which match SettNoRef15's. SettNoRef15's capping works
        ' on its own copy of OffHon.
        Return SettNoRef15(RefType, Hon, OffHon, OffRef, Prosent, PasProsent)
    End Function

    ' The same rule as SettNoRef15 (the year changed no type).
    Public Function SettNoRef17(ByVal RefType As OpusNRefType15, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        ' This delegates as SettNoRef16 does, so its result follows any change to SettNoRef15.
        Return SettNoRef15(RefType, Hon, OffHon, OffRef, Prosent, PasProsent)
    End Function

    ' The same rule as SettNoRef15 (the year changed no type).
    Public Function SettNoRef18(ByVal RefType As OpusNRefType15, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Return SettNoRef15(RefType, Hon, OffHon, OffRef, Prosent, PasProsent)
    End Function

    ''' <summary>
    ''' This body matches SettNoRef14 case by case, over OpusNRefType19. SettNoRef20 through
    ''' SettNoRef24 delegate to it, so a change here alters six years at once.
    ''' </summary>
    Public Function SettNoRef19(ByVal RefType As OpusNRefType19, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        ' A zero or negative fee skips every rule and returns 0.
        If Hon > 0 Then
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef
                OffHon = Hon
            ElseIf OffHon > Hon Then
                RefUtbetalt = 1
                OffHon = Hon
            Else
                RefUtbetalt = 1
            End If

            Pst = SettRefProsent(Prosent)

            Select Case RefType
                Case OpusNRefType19.Ingen
                    SettNoRef19 = 0
                Case OpusNRefType19.PerioA, OpusNRefType19.SAMK, OpusNRefType19.Attrisjon, OpusNRefType19.Hypo, OpusNRefType19.Allergi,
                OpusNRefType19.TannskadeA, OpusNRefType19.RøntgenLege
                    SettNoRef19 = OffRef * RefUtbetalt
                Case OpusNRefType19.BittF
                    ' For BittF, PasProsent 100 pays OffHon, which is already capped to Hon. Other
                    ' values pay OffRef * Pst / 100 without RefUtbetalt.
                    If PasProsent = 100 Then
                        SettNoRef19 = OffHon * PasProsent / 100
                    Else
                        SettNoRef19 = OffRef * Pst / 100
                    End If
                Case OpusNRefType19.PerioB
                    SettNoRef19 = OffRef * RefUtbetalt
                Case OpusNRefType19.LKGSpalte, OpusNRefType19.TannskadeB, OpusNRefType19.MEvne, OpusNRefType19.ErklYrkesskade
                    SettNoRef19 = OffHon * Pst / 100
                Case OpusNRefType19.sMT, OpusNRefType19.TUF, OpusNRefType19.Kreft, OpusNRefType19.IB
                    SettNoRef19 = OffHon * Pst / 100
                Case OpusNRefType19.TUFKjort
                    ' This is the same fixed 75 percent as in the earlier years.
                    SettNoRef19 = OffHon * 75 / 100
                Case OpusNRefType19.YrkesSkade, OpusNRefType19.Krigspensjon, OpusNRefType19.Bitt, OpusNRefType19.Tanntap
                    SettNoRef19 = OffHon * Pst / 100
                Case Else
                    SettNoRef19 = 0
            End Select
        End If

        ' The result is truncated at the comma, which depends on the current culture, as in
        ' SettNoRef14.
        str = SettNoRef19
        If InStr(str, ",", vbTextCompare) > 0 Then
            SettNoRef19 = Split(str, ",")(0)
        End If
    End Function

    ' The same rule as SettNoRef19 (the year changed no type).
    Public Function SettNoRef20(ByVal RefType As OpusNRefType19, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        ' RefType already has the type OpusNRefType19, so it passes to SettNoRef19 without
        ' conversion. The optional defaults here match SettNoRef19's.
        Return SettNoRef19(RefType, Hon, OffHon, OffRef, Prosent, PasProsent)
    End Function

    ' The same rule as SettNoRef19 (the year changed no type).
    Public Function SettNoRef21(ByVal RefType As OpusNRefType19, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Return SettNoRef19(RefType, Hon, OffHon, OffRef, Prosent, PasProsent)
    End Function

    ' The same rule as SettNoRef19 (the year changed no type).
    Public Function SettNoRef22(ByVal RefType As OpusNRefType19, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Return SettNoRef19(RefType, Hon, OffHon, OffRef, Prosent, PasProsent)
    End Function

    ' The same rule as SettNoRef19 (the year changed no type).
    Public Function SettNoRef23(ByVal RefType As OpusNRefType19, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Return SettNoRef19(RefType, Hon, OffHon, OffRef, Prosent, PasProsent)
    End Function

    ' The same rule as SettNoRef19 (the year changed no type).
    Public Function SettNoRef24(ByVal RefType As OpusNRefType19, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        ' This is the last year that delegates to SettNoRef19.
        Return SettNoRef19(RefType, Hon, OffHon, OffRef, Prosent, PasProsent)
    End Function

    ''' <summary>
    ''' This function has its own enum, OpusNRefType25, but every Case uses the same formula as in
    ''' SettNoRef19.
    ''' </summary>
    Public Function SettNoRef25(ByVal RefType As OpusNRefType25, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        ' Cap example: Hon 400, OffRef 300, OffHon 450 take the ElseIf branch. OffHon becomes 400
        ' and RefUtbetalt stays 1, so the first group pays 300.
        If Hon > 0 Then
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef
                OffHon = Hon
            ElseIf OffHon > Hon Then
                RefUtbetalt = 1
                OffHon = Hon
            Else
                RefUtbetalt = 1
            End If

            Pst = SettRefProsent(Prosent)

            Select Case RefType
                Case OpusNRefType25.Ingen
                    SettNoRef25 = 0
                Case OpusNRefType25.PerioA, OpusNRefType25.SAMK, OpusNRefType25.Attrisjon, OpusNRefType25.Hypo, OpusNRefType25.Allergi,
                OpusNRefType25.TannskadeA, OpusNRefType25.RøntgenLege
                    ' The official refund is paid, cut to Hon when OffRef is larger.
                    SettNoRef25 = OffRef * RefUtbetalt
                Case OpusNRefType25.BittF
                    If PasProsent = 100 Then
                        SettNoRef25 = OffHon * PasProsent / 100
                    Else
                        SettNoRef25 = OffRef * Pst / 100
                    End If
                Case OpusNRefType25.PerioB
                    SettNoRef25 = OffRef * RefUtbetalt
                Case OpusNRefType25.LKGSpalte, OpusNRefType25.TannskadeB, OpusNRefType25.MEvne, OpusNRefType25.ErklYrkesskade
                    SettNoRef25 = OffHon * Pst / 100
                Case OpusNRefType25.sMT, OpusNRefType25.TUF, OpusNRefType25.Kreft, OpusNRefType25.IB
                    SettNoRef25 = OffHon * Pst / 100
                Case OpusNRefType25.TUFKjort
                    ' This is 75 percent of the capped OffHon, whatever Prosent is.
                    SettNoRef25 = OffHon * 75 / 100
                Case OpusNRefType25.YrkesSkade, OpusNRefType25.Krigspensjon, OpusNRefType25.Bitt, OpusNRefType25.Tanntap
                    SettNoRef25 = OffHon * Pst / 100
                Case Else
                    SettNoRef25 = 0
            End Select
        End If

        ' Decimals are dropped only when the culture writes a comma.
        str = SettNoRef25
        If InStr(str, ",", vbTextCompare) > 0 Then
            SettNoRef25 = Split(str, ",")(0)
        End If
    End Function

    ''' <summary>
    ''' This function has its own enum, OpusNRefType26, and the same rules per type as SettNoRef25.
    ''' </summary>
    Public Function SettNoRef26(ByVal RefType As OpusNRefType26, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        If Hon > 0 Then
            If OffRef > Hon Then
                ' For example, Hon 250 and OffRef 1000 give RefUtbetalt 0.25, and OffHon becomes
                ' 250.
                RefUtbetalt = Hon / OffRef
                OffHon = Hon
            ElseIf OffHon > Hon Then
                RefUtbetalt = 1
                OffHon = Hon
            Else
                RefUtbetalt = 1
            End If

            Pst = SettRefProsent(Prosent)

            Select Case RefType
                Case OpusNRefType26.Ingen
                    SettNoRef26 = 0
                Case OpusNRefType26.PerioA, OpusNRefType26.SAMK, OpusNRefType26.Attrisjon, OpusNRefType26.Hypo, OpusNRefType26.Allergi,
                OpusNRefType26.TannskadeA, OpusNRefType26.RøntgenLege
                    SettNoRef26 = OffRef * RefUtbetalt
                Case OpusNRefType26.BittF
                    If PasProsent = 100 Then
                        ' Only PasProsent 100 pays the capped OffHon in full.
                        SettNoRef26 = OffHon * PasProsent / 100
                    Else
                        SettNoRef26 = OffRef * Pst / 100
                    End If
                Case OpusNRefType26.PerioB
                    SettNoRef26 = OffRef * RefUtbetalt
                Case OpusNRefType26.LKGSpalte, OpusNRefType26.TannskadeB, OpusNRefType26.MEvne, OpusNRefType26.ErklYrkesskade
                    SettNoRef26 = OffHon * Pst / 100
                Case OpusNRefType26.sMT, OpusNRefType26.TUF, OpusNRefType26.Kreft, OpusNRefType26.IB
                    SettNoRef26 = OffHon * Pst / 100
                Case OpusNRefType26.TUFKjort
                    ' The percent is fixed at 75 here.
                    SettNoRef26 = OffHon * 75 / 100
                Case OpusNRefType26.YrkesSkade, OpusNRefType26.Krigspensjon, OpusNRefType26.Bitt, OpusNRefType26.Tanntap
                    SettNoRef26 = OffHon * Pst / 100
                Case Else
                    SettNoRef26 = 0
            End Select
        End If

        ' The result is truncated at the comma, which depends on the current culture, as in the
        ' year functions above.
        str = SettNoRef26
        If InStr(str, ",", vbTextCompare) > 0 Then
            SettNoRef26 = Split(str, ",")(0)
        End If
    End Function
    ' SettNoRef (the general rule, for IS2007/IS2008 and an unset insurance system; frmJrLinje.SettNoPriser calls it with
    ' the same arguments as SettNoRef09) over the older refund types OpusNRefType, with
    ' SettNoRef09's steps: each type is paid as the 09 set pays the type of that name; Tak2Kirurgi and PerioRehab go with
    ' Tak2Perio (as 023's cls_HELFO groups them), Infeksjonsforebyggende with IB; the types without a rule there pay nothing.
    Public Function SettNoRef(ByVal RefType As OpusNRefType, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        ' This function uses the same cap steps as the year functions before choosing a rule from
        ' the older OpusNRefType set.
        If Hon > 0 Then
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef
                OffHon = Hon
            ElseIf OffHon > Hon Then
                RefUtbetalt = 1
                OffHon = Hon
            Else
                RefUtbetalt = 1
            End If

            Pst = SettRefProsent(Prosent)

            Select Case RefType
                ' Tak2 and Orto pay the official refund cut to the fee. For example, Hon 600 and
                ' OffRef 900 give 900 * (600/900) = 600.
                Case OpusNRefType.Tak2, OpusNRefType.Orto
                    SettNoRef = OffRef * RefUtbetalt
                ' These types pay a percent of the capped OffHon. For example, OffHon 1000 with
                ' Pst 50 gives 500.
                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat
                    SettNoRef = OffHon * Pst / 100
                ' This group uses the same formula as the group above but is kept as a separate
                ' Case.
                Case OpusNRefType.sMT, OpusNRefType.Kreft, OpusNRefType.Infeksjonsforebyggende, OpusNRefType.YrkesSkade,
                OpusNRefType.Krigspensjon, OpusNRefType.Implantat
                    SettNoRef = OffHon * Pst / 100
                ' Ingen and every type not listed above pay 0.
                Case Else
                    SettNoRef = 0
            End Select
        End If

        ' Decimals are cut toward zero when the culture formats with a comma, as in the year
        ' functions.
        str = SettNoRef
        If InStr(str, ",", vbTextCompare) > 0 Then
            SettNoRef = Split(str, ",")(0)
        End If
    End Function

End Module
