Option Strict Off
Option Explicit On


Imports OPUS.Original
Imports ADODB
Imports OPUS.UI.General.UserMessage

Namespace Global.OPUS.Original
''' <summary>
''' Being a Module, its members are shared: each field exists once for the whole process, and every
''' caller reads and writes the same copy.
''' </summary>
Public Module ACCESS ''''''' Module for Database functions.

	Private Enum DBConvBinaryType
		DBConvPerioFurc = 1
	End Enum
	Private SuppArr() As Integer

    ''' <summary>
    ''' As a Const, the value is fixed at compile time and copied into any code that reads it, so a
    ''' change takes effect only after that code is rebuilt.
    ''' </summary>
    Public Const DBVER As Short = 297

	''' <summary>
	''' Both flags start as False, the Boolean default, and stay so until some caller sets them.
	''' </summary>
	Public PUBDBloc2 As Boolean
	Public PUBDBtest As Boolean

	''' <summary>
	''' Starts as Nothing rather than an empty string until it is assigned.
	''' </summary>
	Public C_Name As String
	Private i As Short
	Private j As Short

	''' <summary>
	''' Declared with As New, each Recordset object is created when the module is first used, yet
	''' stays closed until something calls Open on it.
	''' </summary>
	Public pubRSk As New Recordset
	Public pubRSg As New Recordset

	''' <summary>
	''' None of these arrays is given a size here, so each is Nothing until ReDim sizes it, and
	''' indexing one before that raises an error.
	''' </summary>
	Public arrCFraRID() As Integer
	Public arrCTilRID() As Integer
	Public arrGID() As Integer
	Public arrCBName() As String
	Public arrCKID() As Integer
	Public arrCAvd() As String
	Public arrGName() As String
	Public arrGBIDStart() As Integer
	Public arrGBIDEnd() As Integer
	Public arrGKode() As String

    ''' <summary>
    ''' Ensures rptTekster holds one row for each known print type, adding any missing type with
    ''' default texts from the resource file. Existing rows change only when bReTranslate is True.
    ''' Even then, only TypeTekst and Overskrift change. Tekst is never overwritten, so edited body
    ''' text survives a retranslation.
    ''' </summary>
    Public Sub Update_rptTekster(Optional ByRef bReTranslate As Boolean = False, Optional ByVal businessLicenseId As Integer = 0)

        ' Any failing statement below, from opening a recordset to saving a row, jumps to Feil.
        ' The routine has no Resume, so it never continues past the failure.
        On Error GoTo Feil

        ' AdoUtskrifter is only read, as a source of letter texts. AdoRPT is both scanned and
        ' written, so it carries every change this routine makes.
        Dim AdoUtskrifter As ADODB.Recordset
        Dim AdoRPT As ADODB.Recordset
        Dim sTekst1 As String
        Dim sTekst2 As String
        Dim sTekst3 As String
        Dim sTekst4 As String

        ' There is one flag per known Type value. Each starts False and is set True when the scan
        ' meets a row of its type. A flag still False after the scan makes the routine add that
        ' type.
        Dim bHasPurring As Boolean
        Dim bHasFaktura As Boolean
        Dim bHasInnkalling As Boolean
        Dim bHasKlage As Boolean
        Dim bHasRekvisisjon As Boolean
        Dim bHasTimebok As Boolean
        Dim bHasAvtale As Boolean
        Dim bHasHenvisning As Boolean
        Dim bHasAvtalePurring As Boolean
        Dim bHasKontotegning As Boolean
        Dim bHasAvtaleOversiktListe As Boolean
        Dim bHasTimebokOversiktListe As Boolean
        Dim bHasOppmote As Boolean
        Dim bHasOppmoteOversikt As Boolean
        Dim bHasOppmoteListe As Boolean
        Dim bHasKoststatOversikt As Boolean
        Dim bHasNotat As Boolean
        Dim bHasRevisjon As Boolean
        Dim bHasRevisjonOversikt As Boolean
        Dim bHasApptCard As Boolean

        ' Fresh objects are made on every call, so nothing from an earlier run is carried over.
        AdoUtskrifter = New ADODB.Recordset
        AdoRPT = New ADODB.Recordset

        ' Starting from "" rather than Nothing means a buffer with no matching source row still
        ' yields a real empty string when written to Tekst.
        sTekst1 = ""
        sTekst2 = ""
        sTekst3 = ""
        sTekst4 = ""

        ' With GlbSuperBin, both tables are filtered by pubCID. Otherwise all Utskrifter rows are
        ' read, and rptTekster is filtered by businessLicenseId. Rows added below always take
        ' businessLicenseId as RID, whichever branch ran.
        If GlbSuperBin = True Then
            ' A static cursor is used here, though the loop below only moves forward, so
            ' forward-only access would be enough for the read.
            AdoUtskrifter.Open("Select * From Utskrifter Where RID=" & pubCID, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' Sorting by ID gives a fixed visiting order. The scan result does not depend on that
            ' order, only on which Types appear.
            AdoRPT.Open("Select * From rptTekster Where RID=" & pubCID & " ORDER BY ID ", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Else
            ' Passing the bare table name reads every Utskrifter row, whatever its RID, so letter
            ' codes from all records feed the buffers.
            AdoUtskrifter.Open("Utskrifter", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            ' The optimistic lock on AdoRPT is what allows the AddNew and Update calls further
            ' down. A read-only lock would make the first write fail.
            AdoRPT.Open("Select * From rptTekster Where RID=" & businessLicenseId & " ORDER BY ID ", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        End If


        ' Four stored letter codes each feed one buffer: Fakt into sTekst3, Purr1 into sTekst1,
        ' Purr2 into sTekst2 and Innkall into sTekst4. The buffers are used only when a row is
        ' added below. sTekst3 fills type 0, sTekst1 fills type 1, sTekst2 fills type 2 and
        ' sTekst4 fills type 100.
        If AdoUtskrifter.EOF = False Then
            ' When several rows share one code, each such row runs through its block again. A row
            ' with a non-null TekstLinje1 replaces the buffer, while a row whose first line is
            ' null appends to the text left by the earlier row.
            Do While Not AdoUtskrifter.EOF

                ' Option Compare is left at Binary, so the code must match exactly, including
                ' case: a row coded "fakt" is skipped.
                If AdoUtskrifter.Fields("TekstKode").Value = "Fakt" Then
                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje1").Value) Then
                        sTekst3 = LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje1").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje2").Value) Then
                        sTekst3 = sTekst3 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje2").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje3").Value) Then
                        sTekst3 = sTekst3 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje3").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje4").Value) Then
                        sTekst3 = sTekst3 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje4").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje5").Value) Then
                        sTekst3 = sTekst3 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje5").Value))
                    End If
                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje6").Value) Then
                        sTekst3 = sTekst3 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje6").Value))
                    End If
                End If

                ' Purr1, Purr2 and Innkall rows are joined by the same rules as Fakt, and each
                ' block writes only its own buffer. A row can match at most one block, since the
                ' four codes differ.
                If AdoUtskrifter.Fields("TekstKode").Value = "Purr1" Then
                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje1").Value) Then
                        sTekst1 = LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje1").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje2").Value) Then
                        sTekst1 = sTekst1 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje2").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje3").Value) Then
                        sTekst1 = sTekst1 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje3").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje4").Value) Then
                        sTekst1 = sTekst1 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje4").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje5").Value) Then
                        sTekst1 = sTekst1 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje5").Value))
                    End If
                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje6").Value) Then
                        sTekst1 = sTekst1 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje6").Value))
                    End If
                End If

                If AdoUtskrifter.Fields("TekstKode").Value = "Purr2" Then
                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje1").Value) Then
                        sTekst2 = LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje1").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje2").Value) Then
                        sTekst2 = sTekst2 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje2").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje3").Value) Then
                        sTekst2 = sTekst2 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje3").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje4").Value) Then
                        sTekst2 = sTekst2 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje4").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje5").Value) Then
                        sTekst2 = sTekst2 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje5").Value))
                    End If
                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje6").Value) Then
                        sTekst2 = sTekst2 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje6").Value))
                    End If
                End If
                If AdoUtskrifter.Fields("TekstKode").Value = "Innkall" Then
                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje1").Value) Then
                        sTekst4 = LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje1").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje2").Value) Then
                        sTekst4 = sTekst4 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje2").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje3").Value) Then
                        sTekst4 = sTekst4 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje3").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje4").Value) Then
                        sTekst4 = sTekst4 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje4").Value))
                    End If

                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje5").Value) Then
                        sTekst4 = sTekst4 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje5").Value))
                    End If
                    If Not IsDBNull(AdoUtskrifter.Fields("TekstLinje6").Value) Then
                        sTekst4 = sTekst4 & " " & LTrim(RTrim(AdoUtskrifter.Fields("TekstLinje6").Value))
                    End If
                End If

                ' MoveNext sits outside all four code checks, so rows with any other TekstKode are
                ' passed over and the loop still reaches EOF.
                AdoUtskrifter.MoveNext()
            Loop
        End If

        ' The EOF guard skips this call when no rptTekster row matched the RID. In that case the
        ' scan loop does nothing and every known type gets added below.
        If AdoRPT.EOF = False Then AdoRPT.MoveFirst()

        ' The scan only records which Type values exist. Several rows of one type add nothing new,
        ' and each of them is retranslated. Type values not listed here are left untouched.
        Do While AdoRPT.EOF = False

            ' The flag names do not always match the texts they govern, so go by the Case value:
            ' bHasPurring marks type 0, bHasRekvisisjon type 1 and bHasFaktura type 2.
            Select Case AdoRPT.Fields("Type").Value

                ' Types 0 to 3, 100, 101, 110 and 450 to 460 only set a flag, so bReTranslate
                ' changes nothing in those rows.
                Case 0
                    bHasPurring = True
                Case 1
                    bHasRekvisisjon = True
                Case 2
                    bHasFaktura = True
                Case 3
                    bHasRevisjon = True
                Case 100
                    bHasInnkalling = True
                Case 110
                    bHasTimebok = True
                Case 200
                    bHasKlage = True
                    ' The retranslated values are the same ones written for a new row of that
                    ' type. A retranslated row therefore differs from a fresh one only in its
                    ' Tekst.
                    If bReTranslate Then
                        ' Resource 1081 is the TypeTekst for every type from 200 to 300, both when
                        ' a row is retranslated and when it is added. All these rows therefore end
                        ' up with one common type label.
                        AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
                        ' The " 1" and " 2" suffixes tell types 200 and 204 apart, since they
                        ' share heading resource 1082. Types 201 and 205 share 1083 in the same
                        ' way.
                        AdoRPT.Fields("Overskrift").Value = LoadResString(1082) & " 1"
                        ' Update saves this row at once, before the MoveNext below, so the change
                        ' is kept even if a later step fails.
                        AdoRPT.Update()
                    End If
                Case 201
                    bHasHenvisning = True
                    If bReTranslate Then
                        AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
                        AdoRPT.Fields("Overskrift").Value = LoadResString(1083) & " 1"
                        AdoRPT.Update()
                    End If
                Case 202
                    bHasAvtale = True
                    If bReTranslate Then
                        AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
                        AdoRPT.Fields("Overskrift").Value = LoadResString(1086)
                        AdoRPT.Update()
                    End If
                Case 203
                    bHasAvtalePurring = True
                    If bReTranslate Then
                        AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
                        AdoRPT.Fields("Overskrift").Value = LoadResString(1087)
                        AdoRPT.Update()
                    End If
                Case 204
                    bHasKontotegning = True
                    If bReTranslate Then
                        AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
                        AdoRPT.Fields("Overskrift").Value = LoadResString(1082) & " 2"
                        AdoRPT.Update()
                    End If
                Case 205
                    bHasAvtaleOversiktListe = True
                    If bReTranslate Then
                        AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
                        AdoRPT.Fields("Overskrift").Value = LoadResString(1083) & " 2"
                        AdoRPT.Update()
                    End If
                Case 300
                    bHasOppmote = True
                    If bReTranslate Then
                        AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
                        ' Type 300 takes its heading from resource 382, outside the 1081 to 1087
                        ' range used by its neighbours.
                        AdoRPT.Fields("Overskrift").Value = LoadResString(382)
                        AdoRPT.Update()
                    End If
                Case 450
                    bHasOppmoteOversikt = True
                Case 451
                    bHasOppmoteListe = True
                Case 452
                    bHasTimebokOversiktListe = True
                Case 453
                    bHasKoststatOversikt = True
                Case 460
                    bHasNotat = True
                Case 470
                    bHasRevisjonOversikt = True
                    ' Only the TypeTekst of type 470 is renewed. Its heading is left as stored.
                    If bReTranslate Then
                        AdoRPT.Fields("TypeTekst").Value = LoadResString(8981)
                        AdoRPT.Update()
                    End If
                Case 101
                    bHasApptCard = True
            End Select
            ' MoveNext comes after any Update in the Case above, so each retranslated row is saved
            ' before the cursor leaves it.
            AdoRPT.MoveNext()
        Loop

        ' The scan above must finish before any AddNew. Otherwise a type found later in the rows
        ' would be added a second time.
        If bHasPurring = False Then
            ' Each missing type is saved with its own Update. If a later step fails, the rows
            ' already added stay, and a rerun adds only the types still missing.
            AdoRPT.AddNew()
            ' When businessLicenseId is left at its default of 0, every row added here is saved
            ' with RID 0.
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 0
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1069)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1070)
            ' With no matching source row the buffer is still "", so the row is saved with an
            ' empty Tekst.
            If Not IsDBNull(LTrim(RTrim(sTekst3))) Then
                AdoRPT.Fields("Tekst").Value = sTekst3
            Else
                AdoRPT.Fields("Tekst").Value = ""
            End If
            AdoRPT.Update()
        End If
        ' Type 1 takes its Tekst from the Purr1 buffer, and type 2 below takes its Tekst from the
        ' Purr2 buffer.
        If bHasRekvisisjon = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 1
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1071)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1072)
            If Not IsDBNull(LTrim(RTrim(sTekst1))) Then
                AdoRPT.Fields("Tekst").Value = sTekst1
            Else
                AdoRPT.Fields("Tekst").Value = " "
            End If
            AdoRPT.Update()
        End If
        If bHasFaktura = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 2
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1073)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1074)
            If Not IsDBNull(LTrim(RTrim(sTekst2))) Then
                AdoRPT.Fields("Tekst").Value = sTekst2
            Else
                AdoRPT.Fields("Tekst").Value = " "
            End If
            AdoRPT.Update()
        End If
        ' Type 3 takes all three texts from resources with no buffer involved, so the contents of
        ' Utskrifter have no effect on it.
        If bHasRevisjon = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 3
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1075)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1076)
            AdoRPT.Fields("Tekst").Value = LoadResString(1077)
            AdoRPT.Update()
        End If
        ' Type 100 gets its body from the Innkall buffer and its heading from resource 1079, the
        ' same heading later given to type 101.
        If bHasInnkalling = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 100
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1078)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1079)
            If Not IsDBNull(LTrim(RTrim(sTekst4))) Then
                AdoRPT.Fields("Tekst").Value = sTekst4
            Else
                AdoRPT.Fields("Tekst").Value = " "
            End If
            AdoRPT.Update()
        End If
        If bHasTimebok = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 110
            AdoRPT.Fields("TypeTekst").Value = LoadResString("strCostEstimate_TypeText")
            ' Type 110 gets an empty heading and its texts from named resources rather than
            ' numbered ones.
            AdoRPT.Fields("Overskrift").Value = ""
            AdoRPT.Fields("Tekst").Value = LoadResString("strCostEstimate_Text")
            AdoRPT.Update()
        End If
        If bHasKlage = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 200
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1082) & " 1"
            ' Types 200 and 201 get body texts from resources 1084 and 1085, whereas their
            ' counterparts 204 and 205 start with an empty Tekst.
            AdoRPT.Fields("Tekst").Value = LoadResString(1084)
            AdoRPT.Update()
        End If
        If bHasHenvisning = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 201
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1083) & " 1"
            AdoRPT.Fields("Tekst").Value = LoadResString(1085)
            AdoRPT.Update()
        End If
        If bHasAvtale = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 202
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1086)
            ' Types 202 and 203 store a single space as Tekst, while 204, 205 and 300 store an
            ' empty string. Code reading Tekst sees these as different values.
            AdoRPT.Fields("Tekst").Value = " "
            AdoRPT.Update()
        End If
        If bHasAvtalePurring = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 203
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1087)
            AdoRPT.Fields("Tekst").Value = " "
            AdoRPT.Update()
        End If
        If bHasKontotegning = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 204
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1082) & " 2"
            AdoRPT.Fields("Tekst").Value = ""
            AdoRPT.Update()
        End If
        If bHasAvtaleOversiktListe = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 205
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
            AdoRPT.Fields("Overskrift").Value = LoadResString(1083) & " 2"
            AdoRPT.Fields("Tekst").Value = ""
            AdoRPT.Update()
        End If
        If bHasOppmote = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 300
            AdoRPT.Fields("TypeTekst").Value = LoadResString(1081)
            AdoRPT.Fields("Overskrift").Value = LoadResString(382)
            AdoRPT.Fields("Tekst").Value = ""
            AdoRPT.Update()
        End If
        If bHasOppmoteOversikt = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 450
            AdoRPT.Fields("TypeTekst").Value = LoadResString(8808)
            AdoRPT.Fields("Overskrift").Value = LoadResString(8807)
            ' All three texts of type 450 come from resources, so the row is complete even when
            ' Utskrifter holds no matching codes.
            AdoRPT.Fields("Tekst").Value = LoadResString(8806)
            AdoRPT.Update()
        End If
        If bHasOppmoteListe = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 451
            AdoRPT.Fields("TypeTekst").Value = LoadResString(8809)
            ' Types 451, 452, 453 and 470 are added without setting Overskrift. Type 101 is added
            ' without setting Tekst.
            AdoRPT.Fields("Tekst").Value = ""
            AdoRPT.Update()
        End If
        If bHasTimebokOversiktListe = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 452
            AdoRPT.Fields("TypeTekst").Value = LoadResString(8810)
            AdoRPT.Fields("Tekst").Value = ""
            AdoRPT.Update()
        End If
        If bHasKoststatOversikt = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 453
            AdoRPT.Fields("TypeTekst").Value = LoadResString(8811)
            AdoRPT.Fields("Tekst").Value = ""
            AdoRPT.Update()
        End If
        If bHasNotat = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 460
            AdoRPT.Fields("TypeTekst").Value = LoadResString(8977)
            ' Type 460 is given TypeTekst, Overskrift and Tekst, all from resources, unlike the
            ' 451 to 453 rows above, which get no heading.
            AdoRPT.Fields("Overskrift").Value = LoadResString(8983)
            AdoRPT.Fields("Tekst").Value = LoadResString(8976)
            AdoRPT.Update()
        End If
        If bHasRevisjonOversikt = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 470
            ' Resource 8981 is also what a retranslation writes for type 470, so retranslating a
            ' freshly added 470 row leaves it unchanged.
            AdoRPT.Fields("TypeTekst").Value = LoadResString(8981)
            AdoRPT.Fields("Tekst").Value = LoadResString(8980)
            AdoRPT.Update()
        End If
        If bHasApptCard = False Then
            AdoRPT.AddNew()
            AdoRPT.Fields("RID").Value = businessLicenseId
            AdoRPT.Fields("Type").Value = 101
            AdoRPT.Fields("TypeTekst").Value = LoadResString("strApptCard")
            ' Resource 1079 is also the heading of type 100, so types 100 and 101 start with the
            ' same heading.
            AdoRPT.Fields("Overskrift").Value = LoadResString(1079)
            AdoRPT.Update()
        End If
        ' These closes run only when every step succeeded. The error path skips them.
        AdoUtskrifter.Close()
        AdoRPT.Close()

        ' Dropping the references lets both Recordset objects be released.
        AdoUtskrifter = Nothing
        AdoRPT = Nothing

        Exit Sub

' Any error ends the routine here after the message is shown. The recordsets are left open, and
' rows already added or retranslated are kept.
Feil:
        ' The message comes from ErrorToString on the error number alone. Err.Description is not
        ' passed on.
        ShowError(ErrorToString(Err.Number))
    End Sub

    ''' <summary>
    ''' Copies IndeksTekst into SavedName for prescription rows that have an index text but no saved
    ''' name yet. The query excludes rows that already have a SavedName, so running it again never
    ''' overwrites a name already set.
    ''' </summary>
    Public Sub UpdatePrescription()
        ' Errors are ignored, so a row that fails to update is skipped and the loop moves on to
        ' the next one.
        On Error Resume Next

        Dim acmd As Recordset
        Dim sSQL As String
        ' A row is selected only when its TekstKode is exactly 'Resept', its IndeksTekst is set
        ' and its SavedName is NULL. Filling SavedName therefore takes the row out of later runs.
        sSQL = "SELECT IndeksTekst, SavedName FROM Utskrifter WHERE TekstKode = 'Resept' AND NOT IndeksTekst IS NULL AND SavedName IS NULL"
        acmd = New Recordset
        ' A dynamic, optimistic cursor is used so that each row can be written back through Update
        ' while the loop walks the set.
        acmd.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' When no row matches, the loop body is skipped and the routine just opens and closes the
        ' set.
        If acmd.EOF = False Then
            Do While Not acmd.EOF
                ' The value is copied unchanged. An IndeksTekst of "" is not NULL, so such a row
                ' is selected, its SavedName becomes "", and the row is not picked again.
                acmd.Fields("SavedName").Value = acmd.Fields("IndeksTekst").Value
                acmd.Update()
                acmd.MoveNext()
            Loop
        End If
        ' Because errors are resumed, this close runs even after failures inside the loop.
        acmd.Close()
        acmd = Nothing
    End Sub
End Module
End Namespace
