' Converts dental journal codes and tooth surface flags into display text for the journal dialog.
' Flater turns five surface flags for a two-digit tooth number into a letter string. For Iceland
' and for the newer surface index it hands the work to ToothSurfaceAdapter instead. GrNavn and
' Tannivå sort a treatment code into a group name and a status level, and GetToothName formats a
' tooth number for the workstation's tooth system. The shared TArr array holds the per-tooth
' surface flags: InitierJournalReg sizes it and must run before ResettFlater clears it.
Imports OPUS.Global
Imports OPUS.Global.OpusGlobal
Imports OPUS.Main
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Adapters
Imports OPUS.UI.General

Partial Module JOURNAL1
    Public FArr() As Short
    Public GLBFritekst As String 'Fritekst lagret etter kode 
    Public GLBJrOppdatert As Short 'Settes til null når journaloppdatering er foretatt
    Public GLBSString As String
    Public GLBEndoID As Integer
    Public SSCol As JRColType
    Public bCanceled As Boolean
    Public NyJr As Boolean 'Flagg som indikerer initiering av journaldialogen

    Private _materialCodes As New List(Of Integer)(New Integer() {29600, 29700, 29800, 26100, 26000,
                                                                   26500, 26400, 24500, 26300, 29393,
                                                                   29394, 29395, 24200, 29400, 25100,
                                                                   28200, 29850, 26600, 26200, 29394, 29395, 29393})


    ''' <summary>
    ''' Counts undeleted Betaling rows with this ID whose RestBel is nonzero. A count of 0 means
    ''' nothing remains outstanding, so the user is told the invoice is paid and True is returned.
    ''' Any count of 1 or more returns False without a message.
    ''' </summary>
    Public Function IsInvoiceIdPaid(ByVal id As Integer) As Boolean
        Dim params As New List(Of SqlClient.SqlParameter)
        params.Add(New SqlClient.SqlParameter("@ID", id))
        ' The ID goes in as a SQL parameter, not as concatenated text, and the scalar count is
        ' converted to Integer on assignment.
        Dim paymentsForInvoice As Integer = DA.DatabaseFactory.ExecuteScalarNoTrans("SELECT COUNT(ID) FROM Betaling WHERE ID = @ID AND Slettet = 0 AND RestBel <> 0 ", params)
        If paymentsForInvoice = 0 Then
            UserMessage.ShowInformation(ProjectResources.FAKTBET_InvoiceIsPaid)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The Iceland check comes before the surface index check, so Iceland always goes to
    ''' FlaterISO3950, whatever newSurfaceIndex is, and Code is never looked at there.
    ''' </summary>
    Public Function Flater(ByVal tNr As Short, ByVal F1 As Boolean, ByVal F2 As Boolean, ByVal F3 As Boolean, ByVal F4 As Boolean, ByVal F5 As Boolean, Optional ByVal newSurfaceIndex As Integer = 0, Optional ByVal Code As Integer = 0) As String

        Dim ff As String = ""
        Dim sToothSurface As String = ""
        If OpusLang = OpusCountry.Iceland Then
            Return FlaterISO3950(tNr, F1, F2, F3, F4, F5, newSurfaceIndex)
        Else
            'Kontroller om ny løsning for flater skal benyttes
            If newSurfaceIndex >= 1024 Then

                If Code = 24400 Or Code = 12100 Or Code = 21500 Then 'Rotfylling pågår eller Rotfylling fullført
                    sToothSurface = "r"
                Else
                    sToothSurface = ToothSurfaceAdapter.GetSurfaceString(newSurfaceIndex, tNr)
                End If
                Return sToothSurface
            End If
            ' And binds tighter than Or in VB, so each condition reads as two closed ranges:
            ' permanent teeth, then primary teeth of the same quadrant. In quadrants 1 and 4 (and
            ' 5 and 8) F4 is mesial and F2 distal, and in quadrants 2 and 3 (and 6 and 7) the two
            ' are swapped. Letters are appended in a fixed order with mesial first: tooth 16 with
            ' F1, F3 and F4 set gives "MOB", and tooth 26 with F2 and F3 gives "MO".
            If tNr >= 14 And tNr <= 18 Or tNr >= 54 And tNr <= 58 Then 'Øvre molarer Utv. mesialt
                If F4 Then 'Mesial
                    ff = ff & "M"
                End If
                If F3 Then 'Occlusal
                    ff = ff & "O"
                End If
                If F2 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Buccal
                    ff = ff & "B"
                End If
                If F5 Then 'Palatinal
                    ff = ff & "P"
                End If
            ElseIf tNr >= 11 And tNr <= 13 Or tNr >= 51 And tNr <= 53 Then 'Øvre fortenner Utv. mesialt
                If F4 Then 'Mesial
                    ff = ff & "M"
                End If
                If F2 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Buccal
                    ff = ff & "B"
                End If
                If F3 Then 'Incisalt
                    ff = ff & "I"
                End If
                If F5 Then 'Palatinal
                    ff = ff & "P"
                End If
            ElseIf tNr >= 21 And tNr <= 23 Or tNr >= 61 And tNr <= 63 Then 'Øvre fortenner Utv. distalt
                If F2 Then 'Mesial
                    ff = ff & "M"
                End If
                If F4 Then 'Distal
                    ff = ff & "D"
                End If
                If F3 Then 'Incisalt
                    ff = ff & "I"
                End If
                If F1 Then 'Buccal
                    ff = ff & "B"
                End If
                If F5 Then 'Palatinal
                    ff = ff & "P"
                End If
            ElseIf tNr >= 24 And tNr <= 28 Or tNr >= 64 And tNr <= 68 Then 'Øvre molarer Utv. distalt
                If F2 Then 'Mesial
                    ff = ff & "M"
                End If
                If F3 Then 'Occlusal
                    ff = ff & "O"
                End If
                If F4 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Buccal
                    ff = ff & "B"
                End If
                If F5 Then 'Palatinal
                    ff = ff & "P"
                End If
            ElseIf tNr >= 44 And tNr <= 48 Or tNr >= 84 And tNr <= 88 Then 'Nedre molarer utvendig mesialt
                If F4 Then 'Mesial
                    ff = ff & "M"
                End If
                If F3 Then 'Occlusal
                    ff = ff & "O"
                End If
                If F2 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Lingual
                    ff = ff & "L"
                End If
                If F5 Then 'Buccal
                    ff = ff & "B"
                End If
            ElseIf tNr >= 41 And tNr <= 43 Or tNr >= 81 And tNr <= 83 Then 'Nedre fortenner utvendig mesialt
                If F4 Then 'Mesial
                    ff = ff & "M"
                End If
                If F2 Then 'Distal
                    ff = ff & "D"
                End If
                If F3 Then 'Incisalt
                    ff = ff & "I"
                End If
                If F1 Then 'Lingual
                    ff = ff & "L"
                End If
                If F5 Then 'Buccal
                    ff = ff & "B"
                End If
            ElseIf tNr >= 31 And tNr <= 33 Or tNr >= 71 And tNr <= 73 Then 'Nedre fortenner utvendig distalt
                If F2 Then 'Mesial
                    ff = ff & "M"
                End If
                If F4 Then 'Distal
                    ff = ff & "D"
                End If
                If F3 Then 'Incisalt
                    ff = ff & "I"
                End If
                If F1 Then 'Lingual
                    ff = ff & "L"
                End If
                If F5 Then 'Buccal
                    ff = ff & "B"
                End If
            ElseIf tNr >= 34 And tNr <= 38 Or tNr >= 74 And tNr <= 78 Then 'Nedre molarer utvendig distalt
                If F2 Then 'Mesial
                    ff = ff & "M"
                End If
                If F3 Then 'Occlusal
                    ff = ff & "O"
                End If
                If F4 Then 'Distal
                    ff = ff & "D"
                End If
                If F1 Then 'Lingual
                    ff = ff & "L"
                End If
                If F5 Then 'Buccal
                    ff = ff & "B"
                End If
            End If
            ' A tooth number outside every range, for example 19 or 0, matches no branch and
            ' returns an empty string, as does a call with no flags set.
            Return ff

        End If
    End Function

    ''' <summary>
    ''' Passes straight through to the adapter for ISO 3950 surface notation. It has no Code
    ''' parameter, so the root-filling "r" shortcut in Flater never applies on this path.
    ''' </summary>
    Public Function FlaterISO3950(ByVal tNr As Short, ByVal F1 As Boolean, ByVal F2 As Boolean, ByVal F3 As Boolean, ByVal F4 As Boolean, ByVal F5 As Boolean, Optional ByVal newSurfaceIndex As Integer = 0) As String

        Return ToothSurfaceAdapter.GetToothSurfaceISO3950(tNr, F1, F2, F3, F4, F5, newSurfaceIndex)
    End Function

    ''' <summary>
    ''' Select Case takes the first matching Case, so the listing order decides overlaps. 21500 is
    ''' caught by the first group (301) before the 21000 To 21999 range, 12101 goes to 302, and
    ''' 29392 and 29397 are handled before the 29210 To 29399 range that otherwise gives 303. Kode
    ''' is an Object, so the comparisons are late-bound, and codes in no Case return an empty
    ''' string.
    ''' </summary>
    Public Function GrNavn(ByVal Kode As Object, Optional ByVal Status As String = "", Optional ByVal codeY As Integer = 0) As String
        'Returnerer gruppenavnet for en kode
        Select Case Kode

            Case 20000 To 20999, 21100, 21200, 21300, 21400, 21500, 20460, 20450
                GrNavn = LoadResString(301)


            Case 12100, 24400, 12101, 24401
                GrNavn = LoadResString(302)
            Case 29392
                GrNavn = LoadResString(318)

            Case 29397
                GrNavn = LoadResString(303) & " " & LoadResString(310)

            Case 12200, 29200, 29210 To 29399
                GrNavn = LoadResString(303)

            Case 12300, 27000
                GrNavn = LoadResString(304)

            Case 12400, 12401, 12402, 12403, 30101, 29400, 29401, 12403, 12401, 12402
                GrNavn = LoadResString(305)

            Case 28200
                GrNavn = LoadResString(306)

            Case 25000
                GrNavn = LoadResString(307)

            Case 25500, 25500
                GrNavn = LoadResString(308)

            Case 26000 To 26999, 28300, 24500
                GrNavn = LoadResString(309)

            Case 27500
                GrNavn = LoadResString(310)

            Case 29600 To 29849, 25100
                GrNavn = LoadResString(311)

            Case 2000 To 2300
                GrNavn = LoadResString(312)

            Case 25200
                GrNavn = LoadResString(313)

            Case 10300 To 10699, 12000, 24000 To 24299, 2301 To 2999, 3300, 29201, 32010
                GrNavn = LoadResString(314)
            ' Only this code and 24300 return fixed text instead of a resource string. For 24600 a
            ' Status of "U" or "STU" picks "DAGANT", and anything else, including the default
            ' empty string, picks "TP".
            Case 24600
                If Status = "U" Or Status = "STU" Then
                    GrNavn = "DAGANT"
                Else
                    GrNavn = "TP"
                End If
            Case 24300
                GrNavn = "HYG"
            Case 29100, 12150
                GrNavn = LoadResString(9999)
            Case 12500, 29000 To 29199
                GrNavn = LoadResString(315)

            Case 12600, 28000 To 28999
                GrNavn = LoadResString(316)

            ' 3100 with a positive codeY moves to the 318 group. 3100 without codeY, and the
            ' 21000-21999 codes not caught by earlier Cases, get 317.
            Case 3100, 21000 To 21999
                If Kode = 3100 And codeY > 0 Then
                    GrNavn = LoadResString(318)
                Else
                    GrNavn = LoadResString(317)
                End If

            Case 22000 To 23999, 32100, 29370, 29390
                GrNavn = LoadResString(318)
            Case 32000, 32001, 32003, 32004, 32005 'CEREC-Rapport, -Visning, Lookup, Synkronisering og CEREC - Face Builder
                GrNavn = LoadResString(354)
            Case 10000
                GrNavn = LoadResString(344).ToUpper

            Case 12700, 29500
                GrNavn = LoadResString(314)
            Case Else
                GrNavn = ""
        End Select
    End Function

    ''' <summary>
    ''' Reallocates TArr with bounds 0..88 and 0..5 and throws away earlier flags, so tooth numbers
    ''' and surface numbers 1-5 can index it directly. ResettFlater relies on these bounds.
    ''' </summary>
    Public Sub InitierJournalReg()
        ReDim TArr(88, 5)

        ' -1 marks the journal as not yet updated; by the field's own comment it goes to zero once
        ' the update is done.
        GLBJrOppdatert = -1
    End Sub


    ''' <summary>
    ''' The lists are tested from the top and the first hit wins: the level-3 list, then the level-0
    ''' list, then the country-dependent level-1 and level-2 lists. So 24000 and 30102 give 0 even
    ''' though they also appear in a level-1 list. A code in no list falls through with the
    ''' function's default value of 0.
    ''' </summary>
    Public Function Tannivå(ByVal Kode As Short) As Short
        'En funksjon som returnerer en tannstatus  dvs 0 - ubest , 1 is/iss/ni 2 nt
        '3 småb.
        If Kode = 10000 Or Kode = 10700 Or Kode = 11000 Or Kode = 20000 Or Kode = 20100 Or _
            Kode = 24500 Or Kode = 25100 Or Kode = 26000 Or Kode = 26100 Or Kode = 29600 Or _
            Kode = 29700 Or Kode = 29800 Or Kode = 25100 Or Kode = 20200 Or Kode = 20300 Or _
            Kode = 20400 Or Kode = 21100 Or Kode = 29850 Or Kode = 21200 Or _
            Kode = 11002 Or Kode = 11001 Or Kode = 11003 Or Kode = 29860 Or Kode = 11004 Or _
            Kode = 11005 Or Kode = 11006 Or Kode = 26600 Then
            Tannivå = 3
        ElseIf Kode = 24000 Or Kode = 24300 Or Kode = 22150 Or Kode = 22100 Or Kode = 4000 Or _
            Kode = 22801 Or Kode = 25200 Or Kode = 22800 Or Kode = 30102 Or Kode = 22850 Or Kode = 22200 Then
            Tannivå = 0

        ElseIf OpusGlobal.Instance().App.Country = OpusCountry.Sweden Then 'Sverige
            If Kode = 28100 OrElse Kode = 26200 OrElse Kode = 28200 Then ' sverige 
                Tannivå = 2
            Else
                If Kode = 21000 Or Kode = 30100 Or Kode = 28200 Or Kode = 27500 Or Kode = 24100 Or Kode = 12000 Or Kode = 12100 Or Kode = 24400 Or _
              Kode = 12200 Or Kode = 12300 Or Kode = 27000 Or Kode = 12500 Or _
              Kode = 12600 Or Kode = 30102 Or Kode = 25500 Or Kode = 25500 Or _
              Kode = 24000 Or Kode = 30002 Or Kode = 24200 Or Kode = 28100 Or _
              Kode = 29000 Or Kode = 29200 Or Kode = 30000 Or _
              Kode = 25000 Or Kode = 26200 Then 'Sykdommer
                    Tannivå = 1
                ElseIf Kode = 30001 Or _
              Kode = 30101 Or Kode = 29400 Or Kode = 26300 Or Kode = 12400 Or _
              Kode = 20500 Or Kode = 28000 Or Kode = 10200 Or Kode = 10100 Or _
              Kode = 10400 Or Kode = 10500 Or Kode = 10600 Or Kode = 10300 Or _
              Kode = 20950 Or Kode = 29006 Or Kode = 12401 Or Kode = 12403 Or Kode = 12402 Or Kode = 28300 Or Kode = 20450 Or Kode = 28150 Or Kode = 20460 Or Kode = 21300 Or Kode = 20600 Or Kode = 20700 Or Kode = 20800 Or Kode = 20900 Or Kode = 21400 Or _
              Kode = 26400 Or Kode = 26500 Then 'Tiltak
                    Tannivå = 2
                End If
            End If
        ElseIf Kode = 21000 Or Kode = 30100 Or Kode = 28200 Or Kode = 27500 Or Kode = 24100 Or Kode = 12000 Or Kode = 12100 Or Kode = 24400 Or _
            Kode = 12200 Or Kode = 12300 Or Kode = 27000 Or Kode = 12500 Or _
            Kode = 12600 Or Kode = 30102 Or Kode = 25500 Or Kode = 25500 Or _
            Kode = 24000 Or Kode = 30002 Or Kode = 24200 Or Kode = 28100 Or _
            Kode = 29000 Or Kode = 29200 Or Kode = 30000 Or _
            Kode = 25000 Or Kode = 26200 Then 'Sykdommer

            Tannivå = 1

        ElseIf Kode = 30001 Or _
            Kode = 30101 Or Kode = 29400 Or Kode = 26300 Or Kode = 12400 Or _
            Kode = 20500 Or Kode = 28000 Or Kode = 10200 Or Kode = 10100 Or _
            Kode = 10400 Or Kode = 10500 Or Kode = 10600 Or Kode = 10300 Or _
            Kode = 20950 Or Kode = 29006 Or Kode = 12401 Or Kode = 12403 Or Kode = 12402 Or Kode = 28300 Or Kode = 20450 Or Kode = 28150 Or Kode = 20460 Or Kode = 21300 Or Kode = 20600 Or Kode = 20700 Or Kode = 20800 Or Kode = 20900 Or Kode = 21400 Or _
            Kode = 26400 Or Kode = 26500 Then 'Tiltak
            Tannivå = 2
        End If
    End Function

    ''' <summary>
    ''' Under tooth system 1 the quadrant shows in where the "+" or "-" sits around the position
    ''' digit, and primary teeth get a leading 0: 16 gives "6+", 24 gives "+4", 46 gives "6-" and 83
    ''' gives "03-". Numbers inside a range but not listed, such as 19 or 56, give an empty string.
    ''' Any other tooth system returns the number itself as text.
    ''' </summary>
    Public Function GetToothName(ByVal intToothNr As Short) As String
        Dim strToothName As String = ""

        If Not IsDBNull(intToothNr) AndAlso IsNumeric(intToothNr) Then
            Select Case objWkr.ToothSystem
                Case 1 'Fordypet universalsystem kjent fra Fagtann og 2407
                    Select Case intToothNr
                        Case 11 To 28
                            Select Case intToothNr
                                Case 11 : strToothName = "1+"
                                Case 12 : strToothName = "2+"
                                Case 13 : strToothName = "3+"
                                Case 14 : strToothName = "4+"
                                Case 15 : strToothName = "5+"
                                Case 16 : strToothName = "6+"
                                Case 17 : strToothName = "7+"
                                Case 18 : strToothName = "8+"
                                Case 21 : strToothName = "+1"
                                Case 22 : strToothName = "+2"
                                Case 23 : strToothName = "+3"
                                Case 24 : strToothName = "+4"
                                Case 25 : strToothName = "+5"
                                Case 26 : strToothName = "+6"
                                Case 27 : strToothName = "+7"
                                Case 28 : strToothName = "+8"
                            End Select
                        Case 31 To 48
                            Select Case intToothNr
                                Case 31 : strToothName = "-1"
                                Case 32 : strToothName = "-2"
                                Case 33 : strToothName = "-3"
                                Case 34 : strToothName = "-4"
                                Case 35 : strToothName = "-5"
                                Case 36 : strToothName = "-6"
                                Case 37 : strToothName = "-7"
                                Case 38 : strToothName = "-8"
                                Case 41 : strToothName = "1-"
                                Case 42 : strToothName = "2-"
                                Case 43 : strToothName = "3-"
                                Case 44 : strToothName = "4-"
                                Case 45 : strToothName = "5-"
                                Case 46 : strToothName = "6-"
                                Case 47 : strToothName = "7-"
                                Case 48 : strToothName = "8-"
                            End Select
                        ' Every number outside 11-48 lands here, including 0 and numbers above 88,
                        ' and only 51-55, 61-65, 71-75 and 81-85 have names.
                        Case Else
                            Select Case intToothNr
                                Case 51 : strToothName = "01+"
                                Case 52 : strToothName = "02+"
                                Case 53 : strToothName = "03+"
                                Case 54 : strToothName = "04+"
                                Case 55 : strToothName = "05+"
                                Case 61 : strToothName = "+01"
                                Case 62 : strToothName = "+02"
                                Case 63 : strToothName = "+03"
                                Case 64 : strToothName = "+04"
                                Case 65 : strToothName = "+05"
                                Case 71 : strToothName = "-01"
                                Case 72 : strToothName = "-02"
                                Case 73 : strToothName = "-03"
                                Case 74 : strToothName = "-04"
                                Case 75 : strToothName = "-05"
                                Case 81 : strToothName = "01-"
                                Case 82 : strToothName = "02-"
                                Case 83 : strToothName = "03-"
                                Case 84 : strToothName = "04-"
                                Case 85 : strToothName = "05-"
                            End Select
                    End Select

                Case Else
                    ' The Short is converted to String implicitly, so 36 becomes "36".
                    strToothName = intToothNr

            End Select
        End If
        Return strToothName
    End Function

    ''' <summary>
    ''' Clears all five surface flags for every index from 11 to 88, including numbers that are not
    ''' teeth, such as 19 or 20. TArr must already be sized to at least (88, 5) by
    ''' InitierJournalReg, or the loop runs out of range. Passing True also clears the surfaces
    ''' marked in the journal status control of Journal's default instance.
    ''' </summary>
    Public Sub ResettFlater(ByVal clearNewGraphics As Boolean)
        'En rutine for å tilbakestille dentogrammene
        Dim i As Short
        Dim jj As Short

        For i = 11 To 88
            For jj = 1 To 5
                TArr(i, jj) = False
            Next jj
        Next i
        If clearNewGraphics Then
            Journal.DefInstance.JournalStatus1.ClearMarkedSurfaces()
        End If
    End Sub
End Module
