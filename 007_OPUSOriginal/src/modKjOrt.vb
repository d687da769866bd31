' Recalculates a patient's stored instalment agreements after a change of refund percentage, and
' builds and prints the orthodontic letters, agreements and journal lists. RecalcAvtale reads each
' KjoBehAvtale row for the patient and writes a new percentage and patient share. It then reprices
' the unpaid Betaling rows, mirrors the new amounts into kjoBehAvtaleTermin and updates the
' matching interest journal line. Finally it appends one journal entry that logs the change. The
' three list printers each work out a window of Journal IDs and hand the SQL to PrintJournalList,
' which prints the list and, for a new list, logs a boundary entry that the next call searches
' for. All routines rely on shared globals such as AdoCon, objPas, objWkr, objJr, glbPID, pubWID
' and pubCID, and every report calls WkrPrint.IniWorker before it reads the six header lines.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Kassa

Partial Module modKjOrt

    ''' <summary>
    ''' One unpaid instalment row that RecalcAvtale collects in its first pass over Betaling: the
    ''' row ID, the term number NoX, the old amount, the Slettet flag and its interest share. NewBel
    ''' is filled in after all rows are counted, and the second pass writes it back to the database.
    ''' </summary>
    Private Structure DF
        Dim ID As Integer
        Dim OldBel As Double
        Dim NewBel As Double
        Dim DiffBel As Double
        Dim NoX As Short
        Dim Slettet As Boolean
        Dim Rente As Double
    End Structure
    '
    '*
    '*   Dette er grid-arrayen som inneholder den beregnede avtalen ;-)
    '*
    Public Structure grdspesarr
        Dim Termin As Integer
        Dim InvoiceDate As Date
        Dim Forfall As Date
        Dim StartSaldo As Double
        Dim Avdrag As Double
        Dim Renter As Double
        Dim Gebyr As Double
        Dim TerminBelop As Double
        Dim SluttSaldo As Double
        Dim Ocr As String

    End Structure
    '
    '*
    '*   Dette er den offentlige arrayen som inneholder den beregnede avtalen ;-)
    '*
    Public arrspes() As grdspesarr
    '

    Public kjoPasL As String = ""
    Public kjoStr As String = ""
    Public kjoStr2 As String = ""

    ''' <summary>
    ''' For every agreement row of PID, RecalcAvtale stores the percentage chosen by OpusRefusjon in
    ''' tPro. Only rows whose Honorar exceeds AvtBel minus tregningHon also get a new AvtBel and
    ''' repriced instalments. Any error jumps to ERR_Renamed, which shows the message and exits, and
    ''' updates already saved stay in the database.
    ''' </summary>
    Public Sub RecalcAvtale(ByRef PID As Integer, ByRef OpusRefusjon As Short)
        Dim tPro As Short
        Dim Iproc As Short
        Dim lPro As Short
        Dim DF() As DF
        Dim rsT As ADODB.Recordset
        Dim rsF As ADODB.Recordset
        Dim rslkjo As ADODB.Recordset
        Dim Tempval As Double
        Dim XX As Short
        Dim GebyrId As Integer
        Dim XRef As Integer
        Dim XID As Integer
        Dim sumMoms As Double
        Dim lInt As Double
        Dim lCntInt As Short
        'New Renter
        Dim lRenter As Double
        Dim lCntRestbel As Short
        Dim lTerm As Double
        Dim sqlStr As String
        Dim lX As Integer

        On Error GoTo ERR_Renamed
        '** velg prosent
        Select Case OpusRefusjon
            ' Codes outside 0–6 match no Case, so tPro keeps its default of 0, exactly as code 0
            ' does.
            Case 0
                tPro = 0
            Case 1
                tPro = 40
            Case 2
                tPro = 75
            Case 3
                tPro = 100
            Case 4
                tPro = 60 'Seksti
            Case 5
                tPro = 90 'Nitti
            Case 6
                tPro = 50 'Femti
        End Select

        rsT = New ADODB.Recordset
        ' The keyset, optimistic recordset lets fields be assigned and saved with Update while the
        ' loop moves through the rows.
        rsT.Open("SELECT * FROM KjoBehAvtale WHERE PID=" & PID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' With no agreement rows nothing is changed and no log journal entry is written, because
        ' the journal block below sits inside this If.
        If Not rsT.EOF Then
            Do While Not rsT.EOF
                Dim lTermLoop As Double
                ' lAntAvdrag is the divisor of the per-term principal in every interest formula
                ' below, and lAntAvdragAar divides the yearly interest into one term's share.
                Dim lAntAvdrag As Short = BNum(rsT.Fields("AntAvdrag").Value)
                Dim lAntAvdragAar As Short = BNum(rsT.Fields("AntAvdragAar").Value)
                Dim lRenteDiff As Double
                Dim lAvtBel As Integer = rsT.Fields("ID").Value
                Dim lRID As Integer = rsT.Fields("RID").Value
                lRenteDiff = 0

                '** Lagra gamal prosent v/nyttig data.
                Iproc = BNum(rsT.Fields("tPro").Value)

                '** Oppdater tPro med ny verdi
                rsT.Fields("tPro").Value = tPro
                ' The new tPro is saved at once, so the read of tPro a few lines below returns the
                ' new percentage and not the old one.
                rsT.Update()

                'Recalc Grid, find diff ;-)

                '*  Huset den nye beregna avtale. Oppdaterer no newt (etter eventuellt avtalebelop) og diff i den nye grid siden
                '*
                'hvis terminering
                If BNum(rsT.Fields("Honorar").Value) > (BNum(rsT.Fields("AvtBel").Value) - BNum(rsT.Fields("tregningHon").Value)) Then

                    ' This branch runs only when Honorar > AvtBel − tregningHon. For example,
                    ' Honorar 10000, AvtBel 4000 and tregningHon 500 give 10000 > 3500, so the row
                    ' is recalculated; otherwise only tPro changes. lTermLoop holds the Termin1
                    ' amount, which is left out of the spread and added back to the NoX-null row.
                    lTermLoop = BNum(rsT.Fields("Termin1").Value)
                    lTerm = BNum(rsT.Fields("TerminA").Value)
                    ' lRenter here holds a gross base amount rebuilt from the old share, not an
                    ' interest figure, and it is reused later as the new instalment size. When
                    ' Iproc is 0, it stays 0 and the new AvtBel becomes tregningHon alone.
                    lRenter = 0


                    'Benytt orgprosent. Vi beregner relsatbelop fra orghonorar
                    If Iproc > 0 Then
                        If Iproc = 100 Then
                            ' At 100 % the division below would divide by zero ((100−100)/100 =
                            ' 0), so the base is taken from tHon instead.
                            lRenter = BNum(rsT.Fields("tHon").Value)
                        Else
                            ' This reverses the old deduction. With AvtBel 3500, tregningHon 500
                            ' and Iproc 40, the patient part is 3000, and 3000 / 0.6 gives 5000 as
                            ' the gross base.
                            lRenter = ((BNum(rsT.Fields("AvtBel").Value) - BNum(rsT.Fields("tregningHon").Value)) / ((100 - Iproc) / 100))
                        End If
                    End If

                    ' This reads back the value saved above, so lPro always equals tPro here.
                    lPro = BNum(rsT.Fields("tPro").Value)


                    ' New patient share plus tregningHon. Continuing the example, a gross base of
                    ' 5000 at the new tPro 75 gives 5000 − 3750 = 1250, so AvtBel becomes 1250 +
                    ' 500 = 1750. The interest formulas below use this new AvtBel.
                    rsT.Fields("AvtBel").Value = GetProSum(lRenter, lPro) + BNum(rsT.Fields("tregningHon").Value)
                    rsT.Update()


                    'Last journaler som refererer til denne
                    rsF = New ADODB.Recordset
                    ' This looks for a journal row with Kode 29370 that refers to this agreement.
                    ' Its FaktID is the No value that selects the instalment rows in Betaling, and
                    ' when there is no such row XID falls back to 0.
                    rsF.Open("SELECT * FROM Journal WHERE Kode=29370 AND RefTBID=" & rsT.Fields("ID").Value & " AND PID=" & rsT.Fields("PID").Value, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If Not rsF.EOF Then
                        XID = BNum(rsF.Fields("FaktID").Value)
                    Else
                        XID = 0
                    End If
                    rsF.Close()


                    '*
                    '*  Start ny beregning: la ta med justerte parametre
                    '*
                    rslkjo = New ADODB.Recordset
                    ' Instalment rows for the same RID, PID and No are read in descending NoX
                    ' order. Rows with a null NoX are treated as the single overall transaction,
                    ' and numbered rows as terms.
                    rslkjo.Open("SELECT * FROM Betaling WHERE RID=" & lRID & " AND PID=" & rsT.Fields("PID").Value & " AND [No]=" & XID & " ORDER BY [NoX] DESC;", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    ' Tempval adds up the new Bel of each repriced term during the second pass.
                    ' The NoX-null row takes its total, so only terms visited before that row are
                    ' counted.
                    Tempval = 0

                    If Not rslkjo.EOF Then
                        XX = 0 'Counter
                        ' Element 0 is never filled. Entries start at index 1, so XX, the number
                        ' of collected rows, is also UBound(DF).
                        ReDim DF(0)
                        sumMoms = 0
                        'Det finnes gebyr. Vi må regne av en "forenklet renteandel"
                        Do While Not rslkjo.EOF
                            '****Teller for termin
                            If Not IsDBNull(rslkjo.Fields("NoX").Value) Then
                                ' When there is a first-term amount, term 1 is not repriced. Only
                                ' its simplified interest goes into lRenteDiff, and it gets no DF
                                ' entry.
                                If lTermLoop > 0 And DataKonv.IkkeNullTall(rslkjo.Fields("NoX").Value) = 1 Then 'lTerm må være større enn 0 før vi kan gjøre dette. Ellers tulles det.

                                    '*
                                    '*   Her har vi rentebeløp. Begynne med et forenklet regnestykke: regn av "renter" (vekselpunkter)
                                    '*   av forfallende beløp.
                                    If (BNum(rsT.Fields("Rentesats").Value)) > 0 Then 'Skal det engang være rentebeløp? 
                                        ' The /360*360 cancels out, so this is (Bel −
                                        ' Bel/lAntAvdrag) × rate / lAntAvdragAar. For example, Bel
                                        ' 1200, lAntAvdrag 12, Rentesats 6 and lAntAvdragAar 12
                                        ' give 1100 × 0.06 / 12 = 5.5.
                                        lInt = ((BNum(rslkjo.Fields("Bel").Value) - BNum(rslkjo.Fields("Bel").Value) / lAntAvdrag) * CDbl(rsT.Fields("Rentesats").Value) / 100) / 360 * 360 / lAntAvdragAar
                                        lRenteDiff = lRenteDiff + lInt
                                    End If
                                Else 'Ikke terminbelop
                                    ' Terms after the first, while a first-term amount exists.
                                    If ((lTermLoop > 0) And DataKonv.IkkeNullTall(rslkjo.Fields("NoX").Value) <> 1) Then
                                        '*
                                        '*   Her er terminering åpenbart avsluttet. Oppdatere upåfaktrerte Transen med ny struktur (vi endrer ikke "No")
                                        '*
                                        If BNum(rslkjo.Fields("Bel").Value) = BNum(rslkjo.Fields("RestBel").Value) Then
                                            ' Bel equal to RestBel means nothing has been paid on
                                            ' the term, so it is collected for repricing.
                                            XX = XX + 1
                                            ReDim Preserve DF(XX)
                                            DF(XX).ID = rslkjo.Fields("ID").Value
                                            DF(XX).NoX = rslkjo.Fields("NoX").Value
                                            DF(XX).OldBel = BNum(rslkjo.Fields("Bel").Value)
                                            DF(XX).Slettet = rslkjo.Fields("Slettet").Value
                                            If BNum(rsT.Fields("Rentesats").Value) > 0 Then
                                                ' This is the interest on the principal still open
                                                ' before term NoX. With AvtBel 1750, lAntAvdrag 10,
                                                ' NoX 3, Rentesats 5 and lAntAvdragAar 12: (1750 −
                                                ' 175 × 2) × 0.05 / 12 ≈ 5.83.
                                                DF(XX).Rente = ((BNum(rsT.Fields("AvtBel").Value) - (BNum(rsT.Fields("AvtBel").Value) / lAntAvdrag) * (rslkjo.Fields("NoX").Value - 1)) * rsT.Fields("Rentesats").Value / 100) / 360 * 360 / lAntAvdragAar
                                            End If
                                        Else
                                            ' A term that is partly or fully paid keeps its
                                            ' amount. Its Bel goes into sumMoms, which is later
                                            ' taken off the share to be spread, and its interest
                                            ' goes straight into lRenteDiff.
                                            sumMoms = sumMoms + rslkjo.Fields("Bel").Value
                                            If BNum(rsT.Fields("Rentesats").Value) > 0 Then
                                                lRenteDiff = lRenteDiff + ((BNum(rsT.Fields("AvtBel").Value) - (BNum(rsT.Fields("AvtBel").Value) / lAntAvdrag) * (rslkjo.Fields("NoX").Value - 1)) * rsT.Fields("Rentesats").Value / 100) / 360 * 360 / lAntAvdragAar
                                            End If
                                        End If
                                    ElseIf lTermLoop = 0 Then 'Terminering er avsluttet.

                                        ' With no first-term amount, term 1 also reaches this
                                        ' branch, so every unpaid term, including NoX 1, is
                                        ' collected and repriced.
                                        If BNum(rslkjo.Fields("Bel").Value) = BNum(rslkjo.Fields("RestBel").Value) Then
                                            'Halløjsa, en ubetalt journal som vi må ta med i den nye avtalen
                                            XX = XX + 1
                                            ReDim Preserve DF(XX)
                                            DF(XX).ID = rslkjo.Fields("ID").Value
                                            DF(XX).NoX = rslkjo.Fields("NoX").Value
                                            DF(XX).OldBel = BNum(rslkjo.Fields("Bel").Value)
                                            DF(XX).Slettet = rslkjo.Fields("Slettet").Value

                                            If BNum(rsT.Fields("Rentesats").Value) > 0 Then
                                                DF(XX).Rente = ((BNum(rsT.Fields("AvtBel").Value) - (BNum(rsT.Fields("AvtBel").Value) / lAntAvdrag) * (rslkjo.Fields("NoX").Value - 1)) * rsT.Fields("Rentesats").Value / 100) / 360 * 360 / lAntAvdragAar
                                            End If
                                        Else
                                            sumMoms = sumMoms + rslkjo.Fields("Bel").Value
                                            If BNum(rsT.Fields("Rentesats").Value) > 0 Then
                                                lRenteDiff = lRenteDiff + ((BNum(rsT.Fields("AvtBel").Value) - (BNum(rsT.Fields("AvtBel").Value) / lAntAvdrag) * (rslkjo.Fields("NoX").Value - 1)) * rsT.Fields("Rentesats").Value / 100) / 360 * 360 / lAntAvdragAar
                                            End If
                                        End If

                                    End If
                                End If
                            Else
                                If IsDBNull(rslkjo.Fields("NoX").Value) Then
                                    ' For the NoX-null row only its ID and No are noted. They
                                    ' locate and label the interest journal line, and if several
                                    ' such rows exist the last one read wins.
                                    GebyrId = rslkjo.Fields("ID").Value
                                    XRef = rslkjo.Fields("No").Value
                                End If
                            End If

                            rslkjo.MoveNext()
                        Loop
                        ' The same rows are walked a second time to write the new amounts, so the
                        ' cursor goes back to the start.
                        rslkjo.MoveFirst()

                        'Nye avdragbelop

                        If lTermLoop > 0 Then
                            ' The share left to spread is divided evenly over the unpaid terms.
                            ' Example: GetProSum(5000, 75) = 1250, minus sumMoms 250, minus
                            ' lTermLoop 200, gives 800; with XX = 4 that is 200 per term.
                            ' GetProSum here equals AvtBel − tregningHon.
                            lRenter = (((GetProSum(lRenter, tPro) - sumMoms) - lTermLoop) / XX)
                        Else
                            lRenter = (GetProSum(lRenter, tPro) - sumMoms) / XX
                        End If

                        ' tregningHon, which was left out of the spread above, is added back in
                        ' equal parts; 500 / 4 adds 125, so each term becomes 325. XX terms then
                        ' total AvtBel − sumMoms − lTermLoop.
                        lRenter = lRenter + (BNum(rsT.Fields("tregningHon").Value) / XX)

                        'Oppdatere prosentdiff
                        lCntRestbel = UBound(DF)
                        'hent avdragene.
                        For lCntInt = 1 To lCntRestbel
                            ' Every collected term gets the same new amount, and its own interest
                            ' share is added to the total for the interest journal line.
                            DF(lCntInt).NewBel = lRenter
                            lRenteDiff = lRenteDiff + DF(lCntInt).Rente
                        Next lCntInt


                        'Oppdater databasen nå. Vi må også fylle inn renter. La oss først fikse avdragene. (forfallstransene)
                        Do While Not rslkjo.EOF

                            'halløjsa. Nå skal vi oppdatere avdrag....
                            '1.5 Sjekk om avdragstranse
                            If IsDBNull(rslkjo.Fields("NoX").Value) Then
                                'Dette er avdragstranse. Legg på terminbeløpet
                                rslkjo.Fields("Bel").Value = Tempval + sumMoms + lTermLoop
                                ' The overall row's Bel has just been set to the repriced terms
                                ' seen so far, plus the paid amounts, plus the first-term amount.
                                rslkjo.Update()

                                '*   Huset renter (ikke gebyr!)
                                '*
                                If BNum(rsT.Fields("Rentesats").Value) > 0 Then
                                    rsF = New ADODB.Recordset
                                    ' This finds the open interest line (Kode 2500, CodeX 1, not
                                    ' invoiced) linked to the NoX-null row. It filters on the
                                    ' global glbPID, not on the PID argument.
                                    rsF.Open("Select * From Journal Where PID=" & glbPID & " And RefTBID=" & GebyrId & " And Kode=2500 And CodeX = 1 And Fakturert = 0", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                                    If Not rsF.EOF Then
                                        ' The text holds the No of the NoX-null row and the summed
                                        ' interest with two decimals, and Hon receives the same
                                        ' formatted figure.
                                        rsF.Fields("Tekst").Value = VB6.LoadResString(6013) & " " & XRef & ", " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(lRenteDiff, "####0.00")
                                        rsF.Fields("Hon").Value = VB6.Format(lRenteDiff, "####0.00")
                                        rsF.Update()
                                    End If
                                    rsF.Close()
                                End If

                            Else
                                '1.7   Så sant noen kan avgjøre om det er avdragstranse må vi huse satsen til neste kall på pkt. 2
                                For lCntInt = 1 To UBound(DF)
                                    ' Terms are matched by NoX, and the first DF entry with that
                                    ' number is used. Terms that were not collected, such as paid
                                    ' ones or term 1 with a first-term amount, are left unchanged.
                                    If DF(lCntInt).NoX = IkkeNullTall(rslkjo.Fields("NoX").Value) Then

                                        '1.8 Oppdater journalen za Databasen.
                                        rslkjo.Fields("Bel").Value = DF(lCntInt).NewBel
                                        'FXBSBS2002-55: Segment 4 lithuania
                                        rslkjo.Fields("RestBel").Value = DF(lCntInt).NewBel
                                        'slutt
                                        rslkjo.Update()

                                        'Oppdater ordinær transe....
                                        Tempval = Tempval + rslkjo.Fields("Bel").Value
                                        ' Replace turns a decimal comma into a point so the amount
                                        ' is a valid SQL number; for example "325,5" becomes
                                        ' "325.5". The term table row is found by agreement ID and
                                        ' TerminID = NoX.
                                        sqlStr = "Update kjoBehAvtaleTermin Set " & _
                                        "Amount=" & Replace(rslkjo.Fields("Bel").Value, ",", ".") & _
                                        " Where kjoBehAvtale_ID=" & lAvtBel & " AND TerminID=" & IkkeNullTall(rslkjo.Fields("NoX").Value)
                                        lX = 0
                                        sqlExecute(sqlStr, lX, True)

                                        Exit For
                                    End If
                                Next lCntInt
                            End If

                            'gå til neste transe
                            rslkjo.MoveNext()
                        Loop

                    End If
                    ' This closes the instalment recordset whether or not it returned rows.
                    rslkjo.Close()
                End If
                ' Pending field changes on the agreement row are saved before moving on, and
                ' DoEvents keeps the window responsive while many rows are processed.
                rsT.Update()
                rsT.MoveNext()
                System.Windows.Forms.Application.DoEvents()
            Loop
            'journal
            objJr.rs.AddNew()
            ' One log entry is written after all agreement rows, marked as invoiced with Kode
            ' 29201. Its text shows the last row's old percentage and the new tPro, and it is tied
            ' to GLBPID rather than to the PID argument.
            objJr.rs.Fields("BID").Value = pubWID
            objJr.rs.Fields("PID").Value = GLBPID
            objJr.rs.Fields("RID").Value = pubCID
            objJr.rs.Fields("Dato").Value = Now
            objJr.rs.Fields("Status").Value = "U"
            objJr.rs.Fields("Fakturert").Value = True
            objJr.rs.Fields("Kode").Value = 29201
            objJr.rs.Fields("Tekst").Value = VB6.LoadResString(9348) & " " & Iproc & "% " & VB6.LoadResString(1295) & " " & tPro & "%"
            objJr.rs.Update()
        End If

        Exit Sub
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
ERR_Renamed:
        ' Error number and description are shown to the user. Open recordsets are not closed here,
        ' and changes made before the error stay saved.
        OPUS.UI.General.UserMessage.ShowError(Err.Number & " " & Err.Description)
        Err.Clear()
        Exit Sub


    End Sub

    Private Function GetProSum(ByRef Bel As Double, ByRef Ref As Short) As Double
        ' Returns Bel reduced by Ref percent of itself; for example, Bel 5000 and Ref 75 give 5000
        ' − 3750 = 1250. Neither ByRef argument is changed.
        GetProSum = BNum(Bel) - (BNum(Bel) / 100 * BNum(Ref))
    End Function





    ''' <summary>
    ''' Turns the four material codes 29393–29396, the same codes PrintMatrListe selects, into fixed
    ''' labels; any other code gives an empty string.
    ''' </summary>
    Public Function OrtoMaterialeAvKode(ByRef kode As Integer) As String


        Select Case kode
            Case 29393
                OrtoMaterialeAvKode = "Bue"
            Case 29394
                OrtoMaterialeAvKode = "Bånd"
            Case 29395
                OrtoMaterialeAvKode = "Bracket"
            Case 29396
                OrtoMaterialeAvKode = "Diverse"

            Case Else
                OrtoMaterialeAvKode = ""
        End Select

    End Function

    ''' <summary>
    ''' The newest kjoKasus row by Dato for the current patient and pubWID supplies tilb2. The
    ''' result is empty when there is no row or when tilb2 is null.
    ''' </summary>
    Public Function HentSisteKasus() As String
        Dim sStr As String
        Dim rsK As ADODB.Recordset

        sStr = "Select * From kjoKasus Where PID=" & GLBPID & " And BID=" & pubWID & " Order By Dato DESC"

        rsK = New ADODB.Recordset
        rsK.Open(sStr, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rsK.EOF Then
            If Not IsDBNull(rsK.Fields("tilb2").Value) Then
                HentSisteKasus = rsK.Fields("tilb2").Value
            Else
                HentSisteKasus = ""
            End If
        Else
            HentSisteKasus = ""
        End If
        rsK.Close()

    End Function






    ''' <summary>
    ''' True only for the listed journal codes; any other code leaves the Function at its default of
    ''' False.
    ''' </summary>
    Public Function IsOrthoTreatment(ByRef JrCode As Integer) As Boolean
        Select Case JrCode
            Case 29300, 29310, 29320, 29330, 29350, 29393, 29394, 29395, 29396, 29397
                IsOrthoTreatment = True
        End Select
    End Function

    ''' <summary>
    ''' Scans backwards for the last backslash and returns what follows it. "C:\a\b.txt" gives
    ''' "b.txt"; a string with no backslash, or one ending in a backslash, gives an empty string,
    ''' and forward slashes are not treated as separators.
    ''' </summary>
    Public Function GetFileNameFromPath(ByVal str As String) As String
        '** Henter ut fil navnet fra en path streng
        Dim x As Integer           'loops variabel
        Dim iStrLen As Integer       ' lengden pa streng
        Dim sChar As String        ' I > Lenght do not work with var

        iStrLen = Len(str)

        GetFileNameFromPath = ""


        For x = iStrLen To 1 Step -1
            sChar = Mid(str, x, 1)
            If sChar = "\" Then
                GetFileNameFromPath = Mid(str, x + 1, Len(str) - x)
                Exit For
            End If
        Next x
    End Function

    ''' <summary>
    ''' Fills the agreement report for the kjoBehAvtale row ID, with header, recipient, fee texts
    ''' and term schedule, then previews or prints it. With On Error Resume Next any failing step,
    ''' such as reading fields from an empty recordset, is skipped and leaves that field as the
    ''' report default.
    ''' </summary>
    Public Sub PrintBehAvtale(ByVal ID As Long, ByRef Temporary As Boolean, ByVal strDiagnose As String, ByVal strBehplan As String, ByVal Preview As Boolean, Optional ByVal UtenTerminer As Boolean = False)
        Dim lRH As rptKjOrtBehAvtale
        Dim rsT As ADODB.Recordset

        On Error Resume Next

        lRH = New rptKjOrtBehAvtale

        rsT = New ADODB.Recordset
        rsT.Open("Select * From kjoBehAvtale Where ID=" & ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        WkrPrint.IniWorker(objWkr.ID, objWkr.RID)

        lRH.C1.Text = WkrPrint.PrintLine_Renamed(1)
        lRH.C2.Text = WkrPrint.PrintLine_Renamed(2)
        lRH.C3.Text = WkrPrint.PrintLine_Renamed(3)
        lRH.C4.Text = WkrPrint.PrintLine_Renamed(4)
        lRH.C5.Text = WkrPrint.PrintLine_Renamed(5)
        lRH.C6.Text = WkrPrint.PrintLine_Renamed(6)

        lRH.Logo.Image = WkrPrint.LogoType

        lRH.Dato.Text = VB6.Format(Now, "Short Date")

        lRH.Nr.Text = rsT.Fields("ID").Value

        lRH.Pasientnr.Text = objPas.Code1

        ' Under 18 means the 18th birthday is still after today; such letters are addressed to the
        ' guardian. When there is no second address line, the patient name moves down to PAdr1 and
        ' the first address line to PAdr2, so no line is left empty.
        If DateAdd(DateInterval.Year, 18, objPas.PasFDato) > Today Then
            If IsDBNull(objPas.PasAdr2) Then
                lRH.PNavn.Text = "Til foresatt for:"
                lRH.PAdr1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                lRH.PAdr2.Text = DataKonv.IkkeNull(objPas.PasAdr1)
            Else
                lRH.PNavn.Text = "Til foresatt for: " & objPas.PasFNavn & " " & objPas.PasENavn
                lRH.PAdr1.Text = DataKonv.IkkeNull(objPas.PasAdr1)
                lRH.PAdr2.Text = DataKonv.IkkeNull(objPas.PasAdr2)
            End If
        Else
            lRH.PNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn
            lRH.PAdr1.Text = DataKonv.IkkeNull(objPas.PasAdr1)
            lRH.PAdr2.Text = DataKonv.IkkeNull(objPas.PasAdr2)
        End If

        lRH.PPost.Text = DataKonv.IkkeNull(objPas.PasPostNr)
        lRH.PSted.Text = objPas.PasPostSted

        ' In preview mode, the diagnosis and plan arguments are replaced by the texts stored on
        ' the agreement.
        If Preview Then
            strDiagnose = BStr(rsT.Fields("Diagnose").Value)
            strBehplan = BStr(rsT.Fields("BehPlan").Value)
        End If

        lRH.strDiagnose = strDiagnose
        lRH.strBehPlan = strBehplan


        With lRH
            .gHode.Text = BStr(rsT.Fields("HeaderText").Value)

            If Temporary Then .Label4.Text = .Label4.Text & " (foreløpig)"
            .Behandlingstid.Text = VB6.LoadResString(5986) & " " & BStr(rsT.Fields("BehTid").Value) & " " & VB6.LoadResString(5985)
            .Honorar.Text = VB6.LoadResString(5984) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(BNum(rsT.Fields("Honorar").Value), "Fixed")

            ' The refund sentence is shown only when tHon is positive and the patient is under 18;
            ' in every other case the field is hidden.
            If BNum(rsT.Fields("tHon").Value) > 0 Then
                If DateAdd(DateInterval.Year, 18, objPas.PasFDato) > Today Then
                    .Trygdekassen.Text = "Trygderefusjon vil dekke " & BNum(rsT.Fields("tPro").Value) & " " & VB6.LoadResString(5982) & _
                     " av offentlig takst. Offentlig takst beløper seg til ca. " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(BNum(rsT.Fields("tHon").Value), "Fixed")
                Else
                    .Trygdekassen.Visible = False
                End If
            Else
                .Trygdekassen.Visible = False
            End If

            .gBunn.Text = BStr(rsT.Fields("BottomText").Value)

            ' The patient-share sentence is written only when BeløpFra is 0. UtenTerminer drops
            ' the closing clause that introduces the payment plan.
            If BNum(rsT.Fields("BeløpFra").Value) = 0 Then
                If UtenTerminer Then
                    .HonInnbetaling.Text = "Pasientens andel av honoraret utgjør " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(BNum(rsT.Fields("AvtBel").Value), "Fixed")
                Else
                    .HonInnbetaling.Text = "Pasientens andel av honoraret utgjør " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(BNum(rsT.Fields("AvtBel").Value), "Fixed") & " og forutsettes innbetalt etter følgende plan:"
                End If
            End If


            Dim lDataSet As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT TerminID, Date, Amount FROM kjoBehAvtaleTermin WHERE kjoBehAvtale_ID = " & rsT.Fields("ID").Value & " ORDER BY TerminID", Nothing, Nothing, Nothing, 30, CommandType.Text)

            .Termin1.Text = ""
            .Termin2.Text = ""

            If lDataSet.Tables.Count > 0 Then
                .Termin1.Visible = True
                .Termin2.Visible = True
                ' Assigning count/2 to an Integer rounds half to even, so 5 rows give 2 (terms 1–2
                ' in Termin1, 3–5 in Termin2) and 7 rows give 4. The split compares TerminID
                ' values, so it expects IDs numbered from 1.
                Dim lHalf As Integer = lDataSet.Tables(0).Rows.Count / 2

                For Each lRow As DataRow In lDataSet.Tables(0).Rows
                    If lRow("TerminID") <= lHalf Then
                        .Termin1.Visible = True
                        .Termin1.Text = .Termin1.Text & LoadResString(6016) & " " & lRow("TerminID") & " " & Format(lRow("Date"), "Short Date") & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & Format(BNum(lRow("Amount")), "Standard") & Environment.NewLine
                    Else
                        .Termin2.Visible = True
                        .Termin2.Text = .Termin2.Text & LoadResString(6016) & " " & lRow("TerminID") & " " & Format(lRow("Date"), "Short Date") & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & Format(BNum(lRow("Amount")), "Standard") & Environment.NewLine
                    End If
                Next
            End If

            .TRegning.Visible = False

        End With

        ' The dentist name comes from the global objWkr, the same worker used for the header
        ' lines.
        lRH.Tannlege.Text = objWkr.Name

        If Preview Then
            OPUS.UI.General.PrintUI.PrintReportWithPreview(OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, lRH, LoadResString(5971), OPUS.UI.General.PrintType.Laser, False)
        Else
            OPUS.UI.General.PrintUI.PrintReport(lRH, OPUS.UI.General.PrintType.Laser)
        End If

        ' Only the local reference is cleared here; printing has already been handed to PrintUI.
        lRH = Nothing
    End Sub

    ''' <summary>
    ''' Prints a journal list report with the worker header and patient block. The SQL recordset is
    ''' opened only to check whether any rows exist: with none, a message is shown and nothing is
    ''' printed. When JID is 0, the printout is also logged as a journal entry with lngKode and
    ''' strJournalText, and the dental forms are refreshed.
    ''' </summary>
    Public Sub PrintJournalList(ByRef JID As Integer, ByRef strHeader As String, ByRef SQL As String, ByRef lngKode As Integer, ByRef strJournalText As String)
        Dim lR As rptJournalLists
        Dim rs As ADODB.Recordset

        On Error Resume Next

        lR = New rptJournalLists
        With lR
            .Field22.Text = strHeader
            WkrPrint.IniWorker(objWkr.ID, objWkr.RID)
            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .Logo.Image = WkrPrint.LogoType

            .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
            If Not IsDBNull(objPas.PasAdr1) Then .P2.Text = objPas.PasAdr1
            If Not IsDBNull(objPas.PasAdr2) Then .P3.Text = objPas.PasAdr2
            If Not IsDBNull(objPas.PasPostNr) Then .P4.Text = objPas.PasPostNr & " " & objPas.PasPostSted
            .Dato.Text = VB6.LoadResString(2960) & ": " & VB6.Format(Now, "Short Date")
            ' Comparing with Nothing means comparing with the default Date, so the birth date line
            ' appears only when a real date is set. OpusLang 1 and 4 print the personal-number
            ' form instead of the plain date.
            If objPas.PasFDato > Nothing Then
                ' Add date on the list

                Select Case OpusLang
                    Case 1, 4
                        .Fodt.Text = VB6.LoadResString(3091) & ": " & PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Case Else
                        .Fodt.Text = VB6.LoadResString(5019) & ": " & objPas.PasFDato
                End Select
            End If

        End With

        rs = New ADODB.Recordset
        rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then

            OPUS.UI.General.PrintUI.PrintReport(lR, OPUS.UI.General.PrintType.Laser)

            ' JID 0 marks a fresh list. The logged entry carries the boundary code, so the next
            ' fresh list printed by the caller starts after it.
            If JID = 0 Then
                objJr.rs.AddNew()
                objJr.rs.Fields("Kode").Value = lngKode
                objJr.rs.Fields("Dato").Value = Now
                objJr.rs.Fields("BID").Value = pubWID
                objJr.rs.Fields("RID").Value = pubCID
                objJr.rs.Fields("PID").Value = GLBPID
                objJr.rs.Fields("Tekst").Value = strJournalText
                objJr.rs.Fields("Status").Value = "U"
                objJr.rs.Fields("Fakturert").Value = True
                objJr.rs.Update()

                'Varsle oppdatering av alle forms
                OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
            End If
        Else
            OPUS.UI.General.UserMessage.ShowInformation(LoadResString(4008))
        End If

        rs.Close()

    End Sub

    ''' <summary>
    ''' Lists material entries (codes 29393–29396) since the last material-list entry (Kode 29398).
    ''' With JID 0 the window is every material ID above the newest boundary; with a JID it runs
    ''' between the newest boundary before JID and JID. For example, a boundary at ID 50 and JID 80
    ''' lists material IDs 51–79.
    ''' </summary>
    Public Sub PrintMatrListe(ByRef JID As Integer)

        Dim rs As ADODB.Recordset
        Dim FJID As Integer
        Dim SJID As Integer
        Dim strSQL As String
        Dim blnFound As Boolean

        On Error Resume Next

        If JID = 0 Then
            ' The newest boundary is taken as the last row in date order, so the window assumes
            ' IDs grow with Dato.
            strSQL = "Select * From Journal Where Kode = " & 29398 & " And PID = " & glbPID & " And BID = " & pubWID & " Order By Dato;"
        Else
            strSQL = "Select * From Journal Where ID < " & JID & " And Kode = " & 29398 & " And PID = " & glbPID & " And BID = " & pubWID & " Order By Dato DESC;"
        End If
        rs = New ADODB.Recordset

        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        FJID = 0
        SJID = 0

        blnFound = False

        If JID = 0 Then

            If Not rs.EOF Then
                ' The last boundary entry by date sets the lower ID limit; with none, FJID 0 lists
                ' every material entry.
                rs.MoveLast()
                FJID = rs.Fields("ID").Value
            Else
                FJID = 0
            End If

            strSQL = "SELECT Journal.* From Journal " & _
            "Where (((Journal.ID) > " & FJID & ") And ((Journal.Kode) = " & 29393 & " Or (Journal.Kode) = " & 29394 & " Or (Journal.Kode) = " & 29395 & " Or (Journal.Kode) = " & 29396 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
            "ORDER BY Journal.Dato;"

        Else
            If Not rs.EOF Then

                SJID = JID

                ' The query already keeps only Kode 29398 in descending date order, so the first
                ' row read is the newest boundary before JID.
                Do While Not (rs.EOF Or blnFound)
                    If rs.Fields("kode").Value = 29398 Then
                        FJID = rs.Fields("ID").Value
                        blnFound = True
                    End If
                    rs.MoveNext()
                Loop


                strSQL = "SELECT Journal.* From Journal " & _
                "Where (((Journal.ID) > " & FJID & " And (Journal.ID) < " & SJID & ") And ((Journal.Kode) = " & 29393 & " Or (Journal.Kode) = " & 29394 & " Or (Journal.Kode) = " & 29395 & " Or (Journal.Kode) = " & 29396 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                "ORDER BY Journal.Dato;"


            Else
                ' With no earlier boundary, every material entry below JID is listed.
                strSQL = "SELECT Journal.* From Journal " & _
               "Where (((Journal.ID) < " & JID & ") And ((Journal.Kode) = " & 29393 & " Or (Journal.Kode) = " & 29394 & " Or (Journal.Kode) = " & 29395 & " Or (Journal.Kode) = " & 29396 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
               "ORDER BY Journal.Dato;"
            End If

        End If
        rs.Close()
        ' The boundary code 29398 is passed on, so a fresh list (JID 0) logs a new boundary that
        ' later calls will find.
        PrintJournalList(JID, VB6.LoadResString(2293), strSQL, 29398, VB6.LoadResString(2396))

    End Sub

    ''' <summary>
    ''' Same windowing as PrintMatrListe, with Kode 29388 as the boundary and treatment codes 29350,
    ''' 29300, 29310 and 29320 as the listed entries.
    ''' </summary>
    Public Sub PrintTreatmList(ByRef JID As Integer)
        Dim rs As ADODB.Recordset
        Dim FJID As Integer
        Dim SJID As Integer
        Dim strSQL As String
        Dim blnFound As Boolean

        On Error Resume Next

        rs = New ADODB.Recordset
        If JID = 0 Then
            strSQL = "Select * From Journal Where Kode = " & 29388 & " And PID = " & glbPID & " And BID = " & pubWID & " Order By Dato;"

        Else
            strSQL = "Select * From Journal Where ID < " & JID & " And Kode = " & 29388 & " And PID = " & glbPID & " And BID = " & pubWID & " Order By Dato DESC;"
        End If
        rs = New ADODB.Recordset
        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        FJID = 0
        SJID = 0

        blnFound = False

        If JID = 0 Then

            If Not rs.EOF Then
                rs.MoveLast()
                FJID = rs.Fields("ID").Value
            Else
                FJID = 0
            End If

            ' Fresh list: treatment entries with IDs above the newest 29388 entry, or all of them
            ' when there is none.
            strSQL = "SELECT Journal.* From Journal " & _
            "Where (((Journal.ID) > " & FJID & ") And ((Journal.Kode) = " & 29350 & " Or (Journal.Kode) = " & 29300 & " Or (Journal.Kode) = " & 29310 & " Or (Journal.Kode) = " & 29320 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
            "ORDER BY Journal.Dato;"

        Else
            If Not rs.EOF Then

                SJID = JID

                Do While Not (rs.EOF Or blnFound)
                    If rs.Fields("Kode").Value = 29388 Then
                        FJID = rs.Fields("ID").Value
                        blnFound = True
                    End If
                    rs.MoveNext()
                Loop


                ' Reprint: treatment entries strictly between the boundary found before JID and
                ' JID itself.
                strSQL = "SELECT Journal.* From Journal " & _
                 "Where (((Journal.ID) > " & FJID & " And (Journal.ID) < " & SJID & ") And ((Journal.Kode) = " & 29350 & " Or (Journal.Kode) = " & 29300 & " Or (Journal.Kode) = " & 29310 & " Or (Journal.Kode) = " & 29320 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                 "ORDER BY Journal.Dato;"


            Else
                strSQL = "SELECT Journal.* From Journal " & _
                  "Where (((Journal.ID) < " & JID & ") And ((Journal.Kode) = " & 29350 & " Or (Journal.Kode) = " & 29300 & " Or (Journal.Kode) = " & 29310 & " Or (Journal.Kode) = " & 29320 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                  "ORDER BY Journal.Dato;"
            End If

        End If

        rs.Close()
        ' Passing 29388 as lngKode makes a fresh list log the boundary that the next call searches
        ' for.
        PrintJournalList(JID, VB6.LoadResString(2391), strSQL, 29388, VB6.LoadResString(2391))

    End Sub

    ''' <summary>
    ''' Same windowing as PrintMatrListe, with Kode 29389 as the boundary and only Kode 29330
    ''' entries listed.
    ''' </summary>
    Public Sub PrintXRayList(ByRef JID As Integer)

        Dim rs As ADODB.Recordset
        Dim FJID As Integer
        Dim SJID As Integer
        Dim strSQL As String
        Dim blnFound As Boolean

        On Error Resume Next

        If JID = 0 Then
            strSQL = "Select * From Journal Where Kode = " & 29389 & " And PID = " & glbPID & " And BID = " & pubWID & " Order By Dato;"
        Else
            strSQL = "Select * From Journal Where ID < " & JID & " And Kode = " & 29389 & " And PID = " & glbPID & " And BID = " & pubWID & " Order By Dato DESC;"
        End If
        rs = New ADODB.Recordset
        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        FJID = 0
        SJID = 0

        blnFound = False

        If JID = 0 Then
            If Not rs.EOF Then
                rs.MoveLast()
                FJID = rs.Fields("ID").Value
            Else
                FJID = 0
            End If

            ' Fresh list: Kode 29330 entries with IDs above the newest 29389 entry.
            strSQL = "SELECT Journal.* From Journal " & _
            "Where (((Journal.ID) > " & FJID & ") And ((Journal.Kode) = " & 29330 & " ) And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
            "ORDER BY Journal.Dato;"

        Else

            If Not rs.EOF Then

                SJID = JID

                Do While Not (rs.EOF Or blnFound)
                    If rs.Fields("kode").Value = 29389 Then
                        FJID = rs.Fields("ID").Value
                        blnFound = True
                    End If
                    rs.MoveNext()
                Loop

                ' Reprint: Kode 29330 entries strictly between the boundary found before JID and
                ' JID.
                strSQL = "SELECT Journal.* From Journal " & _
                "Where (((Journal.ID) > " & FJID & " And (Journal.ID) < " & SJID & ") And ((Journal.Kode) = " & 29330 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                "ORDER BY Journal.Dato;"

            Else
                strSQL = "SELECT Journal.* From Journal " & _
                "Where (((Journal.ID) < " & JID & ") And ((Journal.Kode) = " & 29330 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                "ORDER BY Journal.Dato;"
            End If

        End If
        rs.Close()
        PrintJournalList(JID, VB6.LoadResString(2392), strSQL, 29389, VB6.LoadResString(2392))

    End Sub


    ''' <summary>
    ''' Prints a feedback letter with text sStr for the current patient, addressed to whoever is set
    ''' as economically responsible. The adult or minor header is chosen from the birth date, and
    ''' the patient block comes from objPas.
    ''' </summary>
    Public Sub PrintTilbakeMeldF(sStr As String)

        Dim lR As rptKjOrtTilbakemeld
        Dim rsT As ADODB.Recordset

        On Error Resume Next
        lR = New rptKjOrtTilbakemeld
        With lR
            WkrPrint.IniWorker(objWkr.ID, objWkr.RID)

            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .fldTekst.Text = sStr

            Dim tmpct As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(objPas.ActorID).DataSimple
            ' The same customer object is also viewed as a patient, which is what gives access to
            ' the two guardian fields.
            Dim tmppat As OPUS.Data.Main.IPatientSimple = tmpct

            ' TFS69441
            If (tmpct.EconomicResp_ID > 0 AndAlso tmpct.EconomicResp_ID = tmppat.Guardian1ActorID) Then
                .S1.Text = tmppat.Guardian1DisplayedName
                .S2.Text = tmppat.Guardian1Address1
                .S3.Text = tmppat.Guardian1Address2
                .S4.Text = DataKonv.settPostNr(tmppat.Guardian1PostalCode) & tmppat.Guardian1City
            ElseIf (tmpct.EconomicResp_ID > 0 AndAlso tmpct.EconomicResp_ID = tmppat.Guardian2ActorID) Then
                .S1.Text = tmppat.Guardian2DisplayedName
                .S2.Text = tmppat.Guardian2Address1
                .S3.Text = tmppat.Guardian2Address2
                .S4.Text = DataKonv.settPostNr(tmppat.Guardian2PostalCode) & tmppat.Guardian2City
            Else
                .S1.Text = tmpct.DisplayedName
                .S2.Text = tmpct.Address1
                .S3.Text = tmpct.Address2
                .S4.Text = DataKonv.settPostNr(tmpct.PostalCode) & tmpct.City
            End If
            ' END TFS69441

            .lblForfall.Text = VB6.LoadResString(9)
            .lblPasientnr.Text = VB6.LoadResString(11)
            If IsDate(objPas.PasFDato) Then
                ' The adult header is used from the 18th birthday. A missing birth date
                ' also gives the adult header.
                If DateAdd(DateInterval.Year, 18, objPas.PasFDato) <= Today Then
                    .lblHeader.Text = VB6.LoadResString(9349)
                Else
                    .lblHeader.Text = VB6.LoadResString(6352)
                End If
            Else
                .lblHeader.Text = VB6.LoadResString(9349)
            End If

            .Label1.Text = VB6.LoadResString(1134)
            .Label2.Text = VB6.LoadResString(1135)
            .Label3.Text = VB6.LoadResString(1136)

            .Label14.Text = VB6.LoadResString(1137)
            .Label12.Text = VB6.LoadResString(1138)

            ' Report text 203 is used here, while the other two letters in this module use 202.
            .Tekst.Text = HentRapportTekst(203)

            .Logo.Image = WkrPrint.LogoType
            .Dato.Text = Format(Now, "Short Date")
            .Pasientnr.Text = objPas.Code1

            .PNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn
            If Not IsDBNull(objPas.PasAdr1) Then .PAdr1.Text = objPas.PasAdr1
            If Not IsDBNull(objPas.PasAdr2) Then .PAdr2.Text = objPas.PasAdr2
            If Not IsDBNull(objPas.PasPostNr) Then .PPost.Text = objPas.PasPostNr
            .PSted.Text = objPas.PasPostSted
            If Not IsDBNull(objPas.PasTlfArbeid) Then .Telefon.Text = objPas.PasTlfArbeid

            ' The municipality is looked up from the patient's postal number.
            .Kommune.Text = Norsk.FinnKommune(objPas.PasPostNr)

            ' The birth date is shown only when set: in personal-number form for OpusLang 1 and 4,
            ' otherwise as the plain date.
            If objPas.PasFDato > Nothing Then
                Select Case OpusLang
                    Case 1, 4
                        .FDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Case Else
                        .FDato.Text = objPas.PasFDato
                End Select
            End If
            .wrkNavn.Text = objWkr.WkrFullName

            OPUS.UI.General.PrintUI.PrintReport(lR, OPUS.UI.General.PrintType.Laser)
        End With

    End Sub

    ''' <summary>
    ''' Opens the orthodontic form modally with kode and, as oID, Flipp. After it closes, the
    ''' journal is flagged as updated and the dental forms are refreshed. Any exception is shown as
    ''' an error message.
    ''' </summary>
    Public Sub StartKjeveOrt(ByRef kode As Short, ByRef Flipp As Short)

        Try
            Dim fKjeveOrt As frm_KjeveOrt = New frm_KjeveOrt
            fKjeveOrt.kode = kode
            fKjeveOrt.oID = Flipp
            fKjeveOrt.ShowDialog()
            fKjeveOrt.Dispose()
            JOURNAL1.GLBJrOppdatert = True
            OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        Catch ex As Exception
            OPUS.UI.General.UserMessage.ShowError(ex.ToString())
        End Try


    End Sub
    ''' <summary>
    ''' Prints a feedback letter with text sStr to the actor sID, while the patient block still
    ''' comes from the current objPas.
    ''' </summary>
    Public Sub PrintTilbakeMeld(ByRef sID As Integer, sStr As String)

        Dim lR As rptKjOrtTilbakemeld
        Dim rsT As ADODB.Recordset
        Dim sStr1 As String

        On Error Resume Next
        lR = New rptKjOrtTilbakemeld

        Dim lPasient As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(sID).DataSimple

        ' These four lines are overwritten below with values from objPasRS after PasVelgRS(sID),
        ' so the printed recipient block is company, title and name, joined address, and postal
        ' line.
        lR.S1.Text = lPasient.DisplayedName
        lR.S2.Text = lPasient.Address1
        lR.S3.Text = lPasient.Address2
        lR.S4.Text = lPasient.PostalCode & " " & lPasient.City

        PasVelgRS(sID)

        sStr1 = objPasRS.PasAdr1

        ' The second address line is added after a comma only when it holds text.
        If Not String.IsNullOrWhiteSpace(objPasRS.PasAdr2) Then
            sStr1 = sStr1 & ", " & objPasRS.PasAdr2
        End If

        lR.S1.Text = DataKonv.IkkeNull(objPasRS.CompanyName)
        lR.S2.Text = DataKonv.IkkeNull(objPasRS.Title) & " " & DataKonv.IkkeNull(objPasRS.PasFNavn) & " " & DataKonv.IkkeNull(objPasRS.PasENavn)

        lR.S3.Text = sStr1
        lR.S4.Text = objPasRS.PasPostNr & " " & objPasRS.PasPostSted

        With lR
            WkrPrint.IniWorker(objWkr.ID, objWkr.RID)
            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .fldTekst.Text = sStr

            .lblForfall.Text = VB6.LoadResString(9)
            .lblPasientnr.Text = VB6.LoadResString(11)
            .lblHeader.Text = VB6.LoadResString(1133)

            .Label1.Text = VB6.LoadResString(1134)
            .Label2.Text = VB6.LoadResString(1135)
            .Label3.Text = VB6.LoadResString(1136)

            .Label14.Text = VB6.LoadResString(1139)
            .Label12.Text = VB6.LoadResString(1138)

            .Tekst.Text = HentRapportTekst(202)

            .Logo.Image = WkrPrint.LogoType
            .Dato.Text = Format(Now, "Short Date")
            .Pasientnr.Text = objPas.Code1

            .PNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn
            If Not IsDBNull(objPas.PasAdr1) Then .PAdr1.Text = objPas.PasAdr1
            If Not IsDBNull(objPas.PasAdr2) Then .PAdr2.Text = objPas.PasAdr2
            If Not IsDBNull(objPas.PasPostNr) Then .PPost.Text = objPas.PasPostNr
            .PSted.Text = objPas.PasPostSted
            If Not IsDBNull(objPas.PasTlfArbeid) Then .Telefon.Text = objPas.PasTlfArbeid

            .Kommune.Text = Norsk.FinnKommune(objPas.PasPostNr)

            If objPas.PasFDato > Nothing Then
                Select Case OpusLang
                    Case 1, 4
                        .FDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Case Else
                        .FDato.Text = objPas.PasFDato
                End Select
            End If
            .wrkNavn.Text = objWkr.WkrFullName

            OPUS.UI.General.PrintUI.PrintReport(lR, OPUS.UI.General.PrintType.Laser)
        End With

        lR = Nothing


    End Sub

    ''' <summary>
    ''' Prints the case text from the loaded frm_KjeveOrt instance (txtKasus(1)), with both the
    ''' recipient and the patient data taken from the current glbPID. The form instance must be
    ''' available when this is called.
    ''' </summary>
    Public Sub PrintKasus(ByRef sID As Integer)

        Dim lR As rptKjOrtTilbakemeld
        Dim rsK As ADODB.Recordset

        On Error Resume Next

        lR = New rptKjOrtTilbakemeld

        Dim lPasient As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(glbPID).DataSimple

        lR.S1.Text = lPasient.DisplayedName
        lR.S2.Text = lPasient.Address1
        lR.S3.Text = lPasient.Address2
        lR.S4.Text = lPasient.PostalCode & " " & lPasient.City

        PasVelgRS(glbPID)

        With lR
            WkrPrint.IniWorker(objWkr.ID, objWkr.RID)

            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .fldTekst.Text = frm_KjeveOrt.DefInstance.txtKasus(1).Text
            .lblHenvistFra.Text = VB6.LoadResString(3042) & ":"
            .Label14.Text = VB6.LoadResString(3135)

            ' Signature label, line and worker name are hidden on this letter. wrkNavn is still
            ' filled in below but stays invisible.
            .Label12.Visible = False
            .Line3.Visible = False
            .wrkNavn.Visible = False

            .lblForfall.Text = VB6.LoadResString(9)
            .lblPasientnr.Text = VB6.LoadResString(11)
            .lblHeader.Text = VB6.LoadResString(6351)

            .Label1.Text = VB6.LoadResString(1134)
            .Label2.Text = VB6.LoadResString(1135)
            .Label3.Text = VB6.LoadResString(1136)

            .Tekst.Text = HentRapportTekst(202)

            .Logo.Image = WkrPrint.LogoType
            .Dato.Text = Format(Now, "Short Date")
            ' From here on the patient block uses objPasRS, filled by PasVelgRS(glbPID) above, and
            ' not objPas.
            .Pasientnr.Text = objPasRS.Code1

            .PNavn.Text = objPasRS.PasFNavn & " " & objPasRS.PasENavn
            If Not IsDBNull(objPasRS.PasAdr1) Then .PAdr1.Text = objPasRS.PasAdr1
            If Not IsDBNull(objPasRS.PasAdr2) Then .PAdr2.Text = objPasRS.PasAdr2
            If Not IsDBNull(objPasRS.PasPostNr) Then .PPost.Text = objPasRS.PasPostNr
            .PSted.Text = objPasRS.PasPostSted
            If Not IsDBNull(objPasRS.PasTlfArbeid) Then .Telefon.Text = objPasRS.PasTlfArbeid

            .Kommune.Text = Norsk.FinnKommune(objPasRS.PasPostNr)

            If objPasRS.PasFDato > Nothing Then
                Select Case OpusLang
                    Case 1, 4
                        .FDato.Text = PASIENT.CreatePersonalNumber(objPasRS.PasFDato, objPasRS.PasPersNr, True, True)
                    Case Else
                        .FDato.Text = objPasRS.PasFDato
                End Select
            End If

            .wrkNavn.Text = objWkr.Name

            OPUS.UI.General.PrintUI.PrintReport(lR, OPUS.UI.General.PrintType.Laser)
        End With

    End Sub
End Module
