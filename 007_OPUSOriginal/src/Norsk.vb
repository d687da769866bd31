' Turns the coverage-degree enum and several versioned refund-type enums into display strings, and
' exposes two date strings as shared module fields. Each refund-type enum family has a short-code
' mapper and, for most versions, a longer-description mapper; the suffix (08, 09, 10, 13, 14, 15)
' picks which enum type the function takes. Every function is a stateless Select Case over literal
' results, so the functions can be called in any order and from anywhere. Any value not listed in
' a function falls to Case Else and yields an empty string, which callers cannot tell apart from
' an explicit empty mapping.
Partial Public Module Norsk
    ''' <summary>
    ''' Held as a yyyy-MM-dd string rather than a Date, so it sorts in date order when compared as
    ''' text; it is a public mutable field, so any code can change it at run time.
    ''' </summary>
    Public HelfoTimeRegDato As String = "2020-10-01"
    ''' <summary>
    ''' Declared without an As clause, so the field is typed Object (holding a String) rather than
    ''' String; callers that compare or parse it work through late-bound or explicit conversion.
    ''' </summary>
    Public HelfoDisableBookingFromTreatmentDato = "2023-09-01" 'Skal ikke være direkte-booking fra behandling over denne datoen 

#Region "Enums m.m"

    ''' <summary>
    ''' Gives a letter grade plus percentage for a coverage degree, for example Ref75 gives "B -
    ''' 75%" and Ref100 gives "A - 100%"; note that 40% and 60% share grade C and 75% and 90% share
    ''' grade B.
    ''' </summary>
    Function NoDekningsgradTekst(ByVal Dekningsgrad As OpusNRefusion) As String
        Select Case Dekningsgrad
            Case OpusNRefusion.Ref0
                Return "D - 0%"
            Case OpusNRefusion.Ref40
                Return "C - 40%"
            Case OpusNRefusion.Ref60
                Return "C - 60%"
            Case OpusNRefusion.Ref75
                Return "B - 75%"
            Case OpusNRefusion.Ref90
                Return "B - 90%"
            Case OpusNRefusion.Ref100
                Return "A - 100%"
            ' Any coverage value outside the six listed ones returns an empty string rather than
            ' raising, so a display built from it will just show nothing.
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Short code for the 08 refund-type enum; the Debitering parameter is accepted for call
    ''' compatibility with NoRefTypeTekst but is never read here, so passing "F" changes nothing.
    ''' </summary>
    Function NoRefTypeTekst08(ByVal NoRefType As OpusNRefType08, Optional Debitering As String = "") As String
        ' Ingen has no case in this Select, so it reaches Case Else and returns "", the same
        ' result as any unknown value.
        Select Case NoRefType
            Case OpusNRefType08.SMT : Return "M"
            Case OpusNRefType08.LKGSpalte : Return "Lg"
            Case OpusNRefType08.Kreft : Return "Km"
            Case OpusNRefType08.IB : Return "Ib"
            Case OpusNRefType08.SAMK : Return "Sa"
            Case OpusNRefType08.PerioA : Return "Ps"
            Case OpusNRefType08.PerioB : Return "Pr"
            Case OpusNRefType08.TUF : Return "Tf"
            Case OpusNRefType08.BittF : Return "Bf"
            Case OpusNRefType08.Bitt : Return "Ba"

            ' Codes are mostly two letters, but SMT, Yrkesskade and Krigspensjon map to single
            ' letters ("M", "Y", "K"), so callers must not assume a fixed code width.
            Case OpusNRefType08.Attrisjon : Return "At"
            Case OpusNRefType08.Hypo : Return "Hy"
            Case OpusNRefType08.Allergi : Return "Al"
            Case OpusNRefType08.Yrkesskade : Return "Y"
            Case OpusNRefType08.Krigspensjon : Return "K"
            Case OpusNRefType08.TannskadeA : Return "Tu"
            Case OpusNRefType08.TannskadeB : Return "Tr"
            Case OpusNRefType08.MEvne : Return "Me"
            ' Unlisted values, including Ingen, give an empty string.
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Short code for the 09 enum; it keeps every 08 mapping and adds ErklYrkesskade ("Ty"),
    ''' RøntgenLege ("Rl") and TUFKjort ("Tk"). Debitering is not read.
    ''' </summary>
    Function NoRefTypeTekst09(ByVal NoRefType As OpusNRefType09, Optional Debitering As String = "") As String
        Select Case NoRefType
            Case OpusNRefType09.SMT : Return "M"
            Case OpusNRefType09.LKGSpalte : Return "Lg"
            Case OpusNRefType09.Kreft : Return "Km" 'Alle seks 
            Case OpusNRefType09.IB : Return "Ib"
            Case OpusNRefType09.SAMK : Return "Sa"
            Case OpusNRefType09.PerioA : Return "Ps"
            Case OpusNRefType09.PerioB : Return "Pr"

            Case OpusNRefType09.TUF : Return "Tf"
            Case OpusNRefType09.BittF : Return "Bf"
            Case OpusNRefType09.Bitt : Return "Ba"
            Case OpusNRefType09.Attrisjon : Return "At"
            Case OpusNRefType09.Hypo : Return "Hy"
            Case OpusNRefType09.Allergi : Return "Al"
            Case OpusNRefType09.Yrkesskade : Return "Y"
            Case OpusNRefType09.Krigspensjon : Return "K"
            Case OpusNRefType09.TannskadeA : Return "Tu"
            Case OpusNRefType09.TannskadeB : Return "Tr"
            Case OpusNRefType09.MEvne : Return "Me"
            ' Members from here down have no counterpart in the 08 mapper.
            Case OpusNRefType09.ErklYrkesskade : Return "Ty"
            Case OpusNRefType09.RøntgenLege : Return "Rl"
            Case OpusNRefType09.TUFKjort : Return "Tk"
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Short code for the 10 enum; the mappings match the 09 version case for case, only the enum
    ''' type and some member spellings (sMT, YrkesSkade) differ. Debitering is not read.
    ''' </summary>
    Function NoRefTypeTekst10(ByVal NoRefType As OpusNRefType10, Optional Debitering As String = "") As String
        Select Case NoRefType
            Case OpusNRefType10.sMT : Return "M"
            Case OpusNRefType10.LKGSpalte : Return "Lg"
            Case OpusNRefType10.Kreft : Return "Km" 'Alle seks 
            Case OpusNRefType10.IB : Return "Ib"
            Case OpusNRefType10.SAMK : Return "Sa"
            Case OpusNRefType10.PerioA : Return "Ps"
            Case OpusNRefType10.PerioB : Return "Pr"

            Case OpusNRefType10.TUF : Return "Tf"
            Case OpusNRefType10.BittF : Return "Bf"
            Case OpusNRefType10.Bitt : Return "Ba"
            Case OpusNRefType10.Attrisjon : Return "At"
            Case OpusNRefType10.Hypo : Return "Hy"
            Case OpusNRefType10.Allergi : Return "Al"
            Case OpusNRefType10.YrkesSkade : Return "Y"
            Case OpusNRefType10.Krigspensjon : Return "K"
            Case OpusNRefType10.TannskadeA : Return "Tu"
            Case OpusNRefType10.TannskadeB : Return "Tr"
            Case OpusNRefType10.MEvne : Return "Me"
            Case OpusNRefType10.ErklYrkesskade : Return "Ty"
            Case OpusNRefType10.RøntgenLege : Return "Rl"
            Case OpusNRefType10.TUFKjort : Return "Tk"
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Short code for the 13 enum; compared with the 10 version, MEvne now maps to "Sn" instead of
    ''' "Me", and US75år is added as "Un". Debitering is not read.
    ''' </summary>
    Function NoRefTypeTekst13(ByVal NoRefType As OpusNRefType13, Optional Debitering As String = "") As String
        Select Case NoRefType
            Case OpusNRefType13.sMT : Return "M"
            Case OpusNRefType13.LKGSpalte : Return "Lg"
            Case OpusNRefType13.Kreft : Return "Km" 'Alle seks 
            Case OpusNRefType13.IB : Return "Ib"
            Case OpusNRefType13.SAMK : Return "Sa"
            Case OpusNRefType13.PerioA : Return "Ps"
            Case OpusNRefType13.PerioB : Return "Pr"

            Case OpusNRefType13.TUF : Return "Tf"
            Case OpusNRefType13.BittF : Return "Bf"
            Case OpusNRefType13.Bitt : Return "Ba"
            Case OpusNRefType13.Attrisjon : Return "At"
            Case OpusNRefType13.Hypo : Return "Hy"
            Case OpusNRefType13.Allergi : Return "Al"
            Case OpusNRefType13.YrkesSkade : Return "Y"
            Case OpusNRefType13.Krigspensjon : Return "K"
            Case OpusNRefType13.TannskadeA : Return "Tu"
            Case OpusNRefType13.TannskadeB : Return "Tr"
            ' MEvne gives "Sn" here and in the 14 and 15 mappers, while the 08 to 10 mappers give
            ' "Me" for the member of the same name.
            Case OpusNRefType13.MEvne : Return "Sn"
            Case OpusNRefType13.ErklYrkesskade : Return "Ty"
            Case OpusNRefType13.RøntgenLege : Return "Rl"
            Case OpusNRefType13.TUFKjort : Return "Tk"
            ' US75år has a case only in this mapper; the 14 and 15 mappers have no such case, so a
            ' value of that kind there would return "".
            Case OpusNRefType13.US75år : Return "Un"
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Short code for the 14 enum; it drops the US75år case of the 13 version and adds Tanntap as
    ''' "Ta". Debitering is not read.
    ''' </summary>
    Function NoRefTypeTekst14(ByVal NoRefType As OpusNRefType14, Optional Debitering As String = "") As String
        Select Case NoRefType
            Case OpusNRefType14.sMT : Return "M"
            Case OpusNRefType14.LKGSpalte : Return "Lg"
            Case OpusNRefType14.Kreft : Return "Km" 'Alle seks 
            Case OpusNRefType14.IB : Return "Ib"
            Case OpusNRefType14.SAMK : Return "Sa"
            Case OpusNRefType14.PerioA : Return "Ps"
            Case OpusNRefType14.PerioB : Return "Pr"

            Case OpusNRefType14.TUF : Return "Tf"
            Case OpusNRefType14.BittF : Return "Bf"
            Case OpusNRefType14.Bitt : Return "Ba"
            Case OpusNRefType14.Attrisjon : Return "At"
            Case OpusNRefType14.Hypo : Return "Hy"
            Case OpusNRefType14.Allergi : Return "Al"
            Case OpusNRefType14.YrkesSkade : Return "Y"
            Case OpusNRefType14.Krigspensjon : Return "K"
            Case OpusNRefType14.TannskadeA : Return "Tu"
            Case OpusNRefType14.TannskadeB : Return "Tr"
            Case OpusNRefType14.MEvne : Return "Sn"
            Case OpusNRefType14.ErklYrkesskade : Return "Ty"
            Case OpusNRefType14.RøntgenLege : Return "Rl"
            Case OpusNRefType14.TUFKjort : Return "Tk"
            ' Tanntap appears in the 14 and 15 mappers only.
            Case OpusNRefType14.Tanntap : Return "Ta"

            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Short code for the 15 enum; its cases and results are identical to the 14 version, with only
    ''' the parameter's enum type differing. Debitering is not read.
    ''' </summary>
    Function NoRefTypeTekst15(ByVal NoRefType As OpusNRefType15, Optional Debitering As String = "") As String
        Select Case NoRefType
            Case OpusNRefType15.sMT : Return "M"
            Case OpusNRefType15.LKGSpalte : Return "Lg"
            Case OpusNRefType15.Kreft : Return "Km" 'Alle seks 
            Case OpusNRefType15.IB : Return "Ib"
            Case OpusNRefType15.SAMK : Return "Sa"
            Case OpusNRefType15.PerioA : Return "Ps"
            Case OpusNRefType15.PerioB : Return "Pr"

            Case OpusNRefType15.TUF : Return "Tf"
            Case OpusNRefType15.BittF : Return "Bf"
            Case OpusNRefType15.Bitt : Return "Ba"
            Case OpusNRefType15.Attrisjon : Return "At"
            Case OpusNRefType15.Hypo : Return "Hy"
            Case OpusNRefType15.Allergi : Return "Al"
            Case OpusNRefType15.YrkesSkade : Return "Y"
            Case OpusNRefType15.Krigspensjon : Return "K"
            Case OpusNRefType15.TannskadeA : Return "Tu"
            Case OpusNRefType15.TannskadeB : Return "Tr"
            Case OpusNRefType15.MEvne : Return "Sn"
            Case OpusNRefType15.ErklYrkesskade : Return "Ty"
            Case OpusNRefType15.RøntgenLege : Return "Rl"
            Case OpusNRefType15.TUFKjort : Return "Tk"
            Case OpusNRefType15.Tanntap : Return "Ta"

            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Short code for the unversioned refund-type enum, and the only mapper that uses Debitering:
    ''' for the five debit-sensitive types, the exact string "F" selects an F-prefixed code and
    ''' anything else, including the default "", selects the other code.
    ''' </summary>
    Function NoRefTypeTekst(ByVal NoRefType As OpusNRefType, Optional Debitering As String = "") As String
        Select Case NoRefType
            ' For example Tak2 with Debitering "F" gives "F", and with "" gives "E"; Tak2Perio
            ' gives "Fp" or "Ep", Tak2Kirurgi gives "Fk" or "Ek".
            Case OpusNRefType.Tak2
                ' The test is an exact string equality, so "f", " F" or "FF" all fall to the Else
                ' branch.
                If Debitering = "F" Then
                    Return "F"
                Else
                    Return "E"
                End If
            Case OpusNRefType.Tak2Perio
                If Debitering = "F" Then
                    Return "Fp"
                Else
                    Return "Ep"
                End If
            Case OpusNRefType.Tak2Kirurgi
                If Debitering = "F" Then
                    Return "Fk"
                Else
                    Return "Ek"
                End If
            ' The remaining simple types map to fixed codes regardless of Debitering.
            Case OpusNRefType.Stonad : Return "S"
            Case OpusNRefType.StonadUbet : Return "Su"
            Case OpusNRefType.sMT : Return "M"
            Case OpusNRefType.YrkesSkade : Return "Y"
            Case OpusNRefType.Krigspensjon : Return "K"
            Case OpusNRefType.Implantat : Return "I"
            Case OpusNRefType.Orto : Return "O"
            Case OpusNRefType.Bidrag : Return "B"
            ' Ingen is listed explicitly but gives the same empty string as Case Else, so callers
            ' cannot use the result to tell "no refund type" from an unmapped value.
            Case OpusNRefType.Ingen : Return ""
            ' PerioRehab gives "Fr" with Debitering "F" and "Pr" otherwise; "Pr" is also what
            ' PerioB yields in the versioned mappers.
            Case OpusNRefType.PerioRehab
                If Debitering = "F" Then
                    Return "Fr"
                Else
                    Return "Pr"
                End If
            ' PerioRehabImplantat gives "Fi" with Debitering "F" and "Pi" otherwise.
            Case OpusNRefType.PerioRehabImplantat
                If Debitering = "F" Then
                    Return "Fi"
                Else
                    Return "Pi"
                End If
            ' Infeksjonsforebyggende and Kreft reuse the same codes ("Ib", "Km") that IB and Kreft
            ' produce in the versioned mappers.
            Case OpusNRefType.Infeksjonsforebyggende : Return "Ib"
            Case OpusNRefType.Kreft : Return "Km"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' "Lengre" beskrivelse
    ''' </summary>
    Function NoRefTypeLangTekst08(ByVal NoRefType As OpusNRefType08) As String
        ' Unlike the short-code mappers, this one has an explicit Ingen case that returns the word
        ' "Ingen" rather than an empty string.
        Select Case NoRefType
            Case OpusNRefType08.Ingen : Return "Ingen"
            Case OpusNRefType08.SMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType08.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            ' The 08 text for Kreft differs from the 09 and later texts, so the version suffix
            ' affects what the user sees for this member.
            Case OpusNRefType08.Kreft : Return "Kreft i munnhulen, m.m"
            Case OpusNRefType08.IB : Return "Infeksjonsforebyggende behandling"
            Case OpusNRefType08.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType08.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType08.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType08.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType08.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType08.Bitt : Return "Bittanomalier"
            Case OpusNRefType08.Attrisjon : Return "Attrisjon/erosjon"
            Case OpusNRefType08.Hypo : Return "Hyposalivasjon"
            Case OpusNRefType08.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType08.Yrkesskade : Return "Yrkesskade"
            Case OpusNRefType08.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType08.TannskadeA : Return "Tannskade - Omfattende tannskade ved ulykke"
            Case OpusNRefType08.TannskadeB : Return "Tannskade - Traumatiske tannskader ved fallskader"
            Case OpusNRefType08.MEvne : Return "Manglende evne til egenomsorg ved varig sykdom"
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Longer description for the 09 enum; it adds texts for ErklYrkesskade, RøntgenLege and
    ''' TUFKjort to the 08 set and changes the Kreft wording.
    ''' </summary>
    Function NoRefTypeLangTekst09(ByVal NoRefType As OpusNRefType09) As String
        Select Case NoRefType
            Case OpusNRefType09.Ingen : Return "Ingen"
            Case OpusNRefType09.SMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType09.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType09.Kreft : Return "Svulster i munnhulen, m.m"
            Case OpusNRefType09.IB : Return "Infeksjonsforebyggende behandling"
            Case OpusNRefType09.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType09.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType09.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType09.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType09.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType09.Bitt : Return "Bittanomalier"
            Case OpusNRefType09.Attrisjon : Return "Attrisjon/erosjon"
            Case OpusNRefType09.Hypo : Return "Hyposalivasjon"
            Case OpusNRefType09.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType09.Yrkesskade : Return "Yrkesskade"
            Case OpusNRefType09.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType09.TannskadeA : Return "Tannskade - Omfattende tannskade ved ulykke"
            Case OpusNRefType09.TannskadeB : Return "Tannskade - Traumatiske tannskader ved fallskader"
            Case OpusNRefType09.MEvne : Return "Manglende evne til egenomsorg ved varig sykdom"
            Case OpusNRefType09.ErklYrkesskade : Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType09.RøntgenLege : Return "Røntgen rekvirert av lege"
            Case OpusNRefType09.TUFKjort : Return "Kjeveort. TUF"
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Longer description for the 10 enum; the texts match the 09 version for every listed member.
    ''' </summary>
    Function NoRefTypeLangTekst10(ByVal NoRefType As OpusNRefType10) As String
        Select Case NoRefType
            Case OpusNRefType10.Ingen : Return "Ingen"
            Case OpusNRefType10.sMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType10.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType10.Kreft : Return "Svulster i munnhulen, m.m"
            Case OpusNRefType10.IB : Return "Infeksjonsforebyggende behandling"
            Case OpusNRefType10.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType10.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType10.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType10.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType10.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType10.Bitt : Return "Bittanomalier"
            Case OpusNRefType10.Attrisjon : Return "Attrisjon/erosjon"
            Case OpusNRefType10.Hypo : Return "Hyposalivasjon"
            Case OpusNRefType10.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType10.YrkesSkade : Return "Yrkesskade"
            Case OpusNRefType10.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType10.TannskadeA : Return "Tannskade - Omfattende tannskade ved ulykke"
            Case OpusNRefType10.TannskadeB : Return "Tannskade - Traumatiske tannskader ved fallskader"
            Case OpusNRefType10.MEvne : Return "Manglende evne til egenomsorg ved varig sykdom"
            Case OpusNRefType10.ErklYrkesskade : Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType10.RøntgenLege : Return "Røntgen rekvirert av lege"
            Case OpusNRefType10.TUFKjort : Return "Kjeveort. TUF"
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Takes the 10 enum type, not the 13 one, and returns revised wordings for YrkesSkade,
    ''' TannskadeB and MEvne; callers holding a 13 value must convert it to the 10 type before
    ''' calling.
    ''' </summary>
    Function NoRefTypeLangTekst13(ByVal NoRefType As OpusNRefType10) As String
        Select Case NoRefType
            Case OpusNRefType10.Ingen : Return "Ingen"
            Case OpusNRefType10.sMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType10.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType10.Kreft : Return "Svulster i munnhulen, m.m"
            Case OpusNRefType10.IB : Return "Infeksjonsforebyggende behandling"
            Case OpusNRefType10.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType10.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType10.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType10.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType10.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType10.Bitt : Return "Bittanomalier"
            Case OpusNRefType10.Attrisjon : Return "Attrisjon/erosjon"
            Case OpusNRefType10.Hypo : Return "Hyposalivasjon"
            Case OpusNRefType10.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            ' Same member as in NoRefTypeLangTekst10, but the text is longer here, so the chosen
            ' function decides the wording shown.
            Case OpusNRefType10.YrkesSkade : Return "Tannskader ved godkjent yrkesskade"
            Case OpusNRefType10.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType10.TannskadeA : Return "Tannskade - Omfattende tannskade ved ulykke"
            Case OpusNRefType10.TannskadeB : Return "Tannskade - Traumatiske tannskade ved fall, skade oppstått under anfall"
            Case OpusNRefType10.MEvne : Return "Sterkt nedsatt evne til egenomsorg ved varig sykdom eller ved varig nedsatt funksjonsevne"
            Case OpusNRefType10.ErklYrkesskade : Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType10.RøntgenLege : Return "Røntgen rekvirert av lege"
            Case OpusNRefType10.TUFKjort : Return "Kjeveort. TUF"
            ' Matches the raw underlying value 28 through a cast instead of a named member, so
            ' this case depends on the numeric value staying 28; renumbering the enum would
            ' silently send that value to Case Else.
            Case CType(28, OpusNRefType10) : Return "Undersøkelse fra fylte 75 år"
            ' Values not matched above, including any number other than those listed or 28, return
            ' an empty string.
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Longer description for the 14 enum, with the fullest wordings for Kreft, IB, TannskadeB and
    ''' MEvne, plus a text for Tanntap; there is no case for an over-75 examination here.
    ''' </summary>
    Function NoRefTypeLangTekst14(ByVal NoRefType As OpusNRefType14) As String
        Select Case NoRefType
            Case OpusNRefType14.Ingen : Return "Ingen"
            Case OpusNRefType14.sMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType14.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType14.Kreft : Return "Svulster i munnhulen, tilgrensende vev eller hoderegionen for øvrig"
            Case OpusNRefType14.IB : Return "Infeksjonsforebyggende behandling ved særlige medisinske tilstander"
            Case OpusNRefType14.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType14.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType14.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType14.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType14.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType14.Bitt : Return "Bittanomalier"
            Case OpusNRefType14.Attrisjon : Return "Attrisjon/erosjon"
            ' The text literal here is spelled differently from the Hypo text in the other long
            ' mappers, so exact string comparisons against it will not match theirs.
            Case OpusNRefType14.Hypo : Return "Hyposaliviasjon"
            Case OpusNRefType14.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType14.YrkesSkade : Return "Tannskader ved godkjent yrkesskade"
            Case OpusNRefType14.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType14.TannskadeA : Return "Tannskade  - Omfattende tannskade ved ulykke"
            Case OpusNRefType14.TannskadeB : Return "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader"
            Case OpusNRefType14.MEvne : Return "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne"
            Case OpusNRefType14.ErklYrkesskade : Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType14.RøntgenLege : Return "Røntgen rekvirert av lege"
            Case OpusNRefType14.TUFKjort : Return "Kjeveort. TUF"
            ' Tanntap has a long text only in this mapper; the 15 enum has no long-description
            ' function here, so its texts would have to come from elsewhere.
            Case OpusNRefType14.Tanntap : Return "Helt eller delvis tanntap, uten egne tenner i underkjeven"
            Case Else : Return ""
        End Select
    End Function

#End Region

End Module
