' Builds and optionally prints the collective bill report for one invoice, FaktID. The invoice's
' journal row with Kode 22000 chooses the provider and the period text, and WkrPrint is then
' loaded for that provider. The invoice's other journal rows, joined to TKassen, are walked, and
' each row's Hon is added to one of 25 column totals chosen by RegningType, RefusjonOrto and
' PasFrikortDato. The totals, the row count and the provider details fill labels on an
' rptNoTSamleregning09 template built for _InsuranceSystem, which is run, returned and printed
' when PrintRpt is set. WkrPrint is set back to pubWID and pubCID on both the normal exit and the
' error exit.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Web
Imports System.Data.SqlClient
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.GalbemexLink
Imports System.Data.OleDb

#End Region

Partial Public Module Norsk
#Region "Samlerekninger"


#End Region

    Public Function SkrivNoSamleregning09(ByVal FaktID As Long, _
                                            ByVal PrintRpt As Boolean, _
                                            ByVal _InsuranceSystem As OpusNInsuranceSystem, _
                                            Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        On Error GoTo Feil
        Dim RsPrefs, RsPeriod As ADODB.Recordset

        ' Running totals of Hon, one per report row. Each starts at zero and only grows through
        ' the loop below; a total that stays zero leaves its label as the template has it.
        Dim NoSMT As Double
        Dim NoYrkes As Double
        Dim NoKrig As Double
        Dim NoPerioA As Double
        Dim NoPerioB As Double
        Dim NoSAMK As Double
        Dim NoAUX2 As Double
        Dim NoAUX1 As Double
        Dim NoBITT As Double
        Dim NoRefundsA As Double
        Dim NoRefundsB As Double
        Dim NoRefundsD As Double
        Dim NoRefundsE As Double
        Dim NoBITTF As Double
        Dim NoAUX3 As Double
        Dim NoAUX4 As Double
        Dim NoAUX17 As Double
        Dim NoAUX18 As Double
        Dim NoAUX13 As Double
        Dim NoAUX10 As Double
        Dim NoAUX11 As Double
        Dim NoAUX14 As Double
        Dim NoAUX16 As Double
        Dim NoAUX15 As Double
        Dim NoFrikort As Double

        '---Corrected
        Dim NoSMTC As Double
        ' Counterparts of the totals above, filled only when IsCorrection is True and shown in the
        ' lblCorr labels.
        Dim NoYrkesC As Double
        Dim NoKrigC As Double
        Dim NoPerioAC As Double
        Dim NoPerioBC As Double
        Dim NoSAMKC As Double
        Dim NoAUX2C As Double
        Dim NoAUX1C As Double
        Dim NoBITTC As Double
        Dim NoRefundsAC As Double
        Dim NoRefundsBC As Double
        Dim NoRefundsDC As Double
        Dim NoRefundsEC As Double
        Dim NoBITTFC As Double
        Dim NoAUX3C As Double
        Dim NoAUX4C As Double
        Dim NoAUX17C As Double
        Dim NoAUX18C As Double
        Dim NoAUX13C As Double
        Dim NoAUX10C As Double
        Dim NoAUX11C As Double
        Dim NoAUX14C As Double
        Dim NoAUX16C As Double
        Dim NoAUX15C As Double
        Dim NoFrikortC As Double

        ' Counts the rows added into NoSum, and so the rows counted for lblAttachmentCount; rows
        ' skipped by RolledBackRecord are not counted.
        Dim RecNum As Long
        ' Chooses between the two branches in the loop: when True, rows go into the C totals and
        ' are left out of NoSum and RecNum.
        Dim IsCorrection As Boolean
        Dim NoSum As Double

        ' Stays empty when FaktID is not positive, so the report then shows just "ID: ".
        Dim ID As String = ""
        '---Perioden.
        Dim Periods As String = ""
        ' A blank report is assigned first, so a negative FaktID, or a positive one with no
        ' counted rows, still returns an empty report object.
        SkrivNoSamleregning09 = New DataDynamics.ActiveReports.ActiveReport
        If FaktID > 0 Then
            RsPeriod = New ADODB.Recordset
            Dim WID As Long
            Dim CID As Long
            ' Only the first row of this result is read; its BID and RID give the provider and its
            ' Dato is the period fallback.
            RsPeriod.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), _
                            AdoCon, _
                            ADODB.CursorTypeEnum.adOpenKeyset, _
                            ADODB.LockTypeEnum.adLockOptimistic)
            If Not RsPeriod.EOF Then
                WID = DataKonv.IkkeNullTall(RsPeriod("BID").Value)
                CID = DataKonv.IkkeNullTall(RsPeriod("RID").Value)

                Dim RsTemp As New ADODB.Recordset
                ' Self-join on TVRID: for every journal line of the invoice, all journal rows with
                ' the same TVRID are listed, sorted by Dato then BehDato. The first and last rows
                ' of that order bound the period.
                RsTemp.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                            "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", _
                            AdoCon, _
                            ADODB.CursorTypeEnum.adOpenKeyset, _
                            ADODB.LockTypeEnum.adLockOptimistic)
                If Not RsTemp.EOF Then
                    ' BehDato is preferred when it holds a date; otherwise Dato is used. For
                    ' example, a first row with an empty BehDato gives its Dato as the start.
                    If IsDate(RsTemp("BehDato").Value) Then
                        Periods = Format(BStr(RsTemp("BehDato").Value), "Short Date")
                    Else
                        Periods = Format(BStr(RsTemp("Dato").Value), "Short Date")
                    End If
                    ' The keyset cursor allows the jump to the last row; with a single row, start
                    ' and end are the same date, giving "d - d".
                    RsTemp.MoveLast()
                    If IsDate(RsTemp("BehDato").Value) Then
                        Periods = Periods & " - " & Format(BStr(RsTemp("BehDato").Value), "Short Date")
                    Else
                        Periods = Periods & " - " & Format(BStr(RsTemp("Dato").Value), "Short Date")
                    End If
                    RsTemp.Close()
                Else
                    ' With no lines, the period is the month and two-digit year of the Kode 22000
                    ' row, as four digits with no separator.
                    Periods = Format(RsPeriod("Dato").Value, "MMyy")
                    RsTemp.Close()
                End If
            Else
                ' With no Kode 22000 row for the invoice, the provider of the current session is
                ' used and the period is the current month and year.
                WID = pubWID
                CID = pubCID
                Periods = VB6.Format(Today, "mmyy")
            End If
            RsPeriod.Close()
            RsPeriod = Nothing
            ' Loads WkrPrint with the invoice's provider. It must run before the provider labels are
            ' filled below, and is undone at the end of the function.
            WkrPrint.IniWorker(WID, CID)

            '---Vi trenger nok kontrollrecord.
            RsPrefs = New ADODB.Recordset
            ' Kode 22000 is excluded, so the row that supplied provider and period is never added
            ' into the totals. The LEFT JOIN lines each TKassen row up with its journal rows; the
            ' filter on FaktID then keeps only matched rows.
            RsPrefs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                            "WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", _
                            AdoCon, _
                            ADODB.CursorTypeEnum.adOpenKeyset, _
                            ADODB.LockTypeEnum.adLockOptimistic)
            Dim addRec As Boolean
            Dim ID1 As Object
            Dim refVal As Double
            Do While Not RsPrefs.EOF
                ' Rows for which RolledBackRecord returns True add nothing to any total or to
                ' RecNum. CInt keeps ID within the Integer range; a larger value raises an error
                ' that is handled at Feil.
                If RolledBackRecord(CInt(RsPrefs("ID").Value), Nothing) Then
                    addRec = False
                Else
                    addRec = True
                End If
                If addRec Then
                    ID1 = RsPrefs.Fields("Regningtype").Value
                    ' These four bill types share one rule: any of them with a PasFrikortDato goes
                    ' into the Frikort total instead of its own column.
                    If ID1 = OpusNRefType09.PerioA _
                        OrElse ID1 = OpusNRefType09.PerioB _
                        OrElse ID1 = OpusNRefType09.SAMK _
                        OrElse ID1 = OpusNRefType09.BittF Then
                        ' Any non-empty text in PasFrikortDato counts, whatever its value; an
                        ' empty or null value sends the row to its own column.
                        If BStr(RsPrefs("PasFrikortDato").Value) <> "" Then
                            NoFrikort += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                            If IsCorrection Then
                                NoFrikortC += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                            End If
                        Else
                            ' Only the four types checked above can reach this Select, so each row
                            ' adds into exactly one of these four totals.
                            Select Case RsPrefs.Fields("Regningtype").Value
                                Case OpusNRefType09.PerioA
                                    NoPerioA += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoPerioAC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                                Case OpusNRefType09.PerioB
                                    NoPerioB += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoPerioBC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                                Case OpusNRefType09.SAMK
                                    NoSAMK += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoSAMKC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                                Case OpusNRefType09.BittF
                                    NoBITTF += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoBITTFC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                            End Select
                        End If
                    Else
                        ' A RegningType that matches no case here adds to no column, but it is
                        ' still counted below in NoSum and RecNum.
                        Select Case ID1
                            Case OpusNRefType09.SMT
                                NoSMT += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoSMTC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.Yrkesskade
                                NoYrkes += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoYrkesC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.Krigspensjon
                                NoKrig += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoKrigC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.IB
                                NoAUX2 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX2C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.Kreft
                                NoAUX1 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX1C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.Bitt
                                ' Bitt rows are split further by RefusjonOrto: 3 goes to NoBITT, 5
                                ' to NoRefundsA, 2 to NoRefundsB, 4 to NoRefundsD and 1 to
                                ' NoRefundsE. Any other value fills no column.
                                refVal = DataKonv.IkkeNullTall(RsPrefs("RefusjonOrto").Value)
                                If refVal = 3 Then
                                    NoBITT += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoBITTC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                                ElseIf refVal = 5 Then
                                    NoRefundsA += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoRefundsAC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                                ElseIf refVal = 2 Then
                                    NoRefundsB += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoRefundsBC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                                ElseIf refVal = 4 Then
                                    NoRefundsD += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoRefundsDC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                                ElseIf refVal = 1 Then
                                    NoRefundsE += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    If IsCorrection Then
                                        NoRefundsEC -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                    End If
                                End If
                            Case OpusNRefType09.TUF
                                NoAUX3 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX3C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.LKGSpalte
                                NoAUX4 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX4C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.TannskadeB
                                NoAUX11 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX11C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.Attrisjon
                                NoAUX17 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX17C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.Hypo
                                NoAUX18 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX18C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.Allergi
                                NoAUX13 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX13C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.TannskadeA
                                NoAUX10 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX10C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.MEvne
                                NoAUX14 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX14C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.ErklYrkesskade
                                NoAUX16 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX16C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                            Case OpusNRefType09.RøntgenLege
                                NoAUX15 += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                If IsCorrection Then
                                    NoAUX15C -= DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                                End If
                        End Select
                    End If
                    ' NoSum and RecNum take every counted row, including rows that matched no
                    ' column. For example, Hon 500 on PerioA and Hon 300 on Bitt with RefusjonOrto
                    ' 0 give lblAmount7 = 500, lblSumAmount = 800 and an attachment count of 2.
                    If Not IsCorrection Then
                        NoSum += DataKonv.IkkeNullTall(RsPrefs("Hon").Value)
                        RecNum += 1
                    End If
                End If
                RsPrefs.MoveNext()
            Loop
            RsPrefs.Close()
            RsPrefs = Nothing

            '---Vi henter samleregningens ID.
            ID = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & CStr(FaktID), True, Nothing))
        End If

        'Get the Report template
        Dim reportType As New rptNoTSamleregning09(CInt(_InsuranceSystem))

        'Rename the report so it will be placed on the top level
        With reportType
            .Document.Name = "Samleregning NAV 05-06.22"

            'If the user opened a NAV report or printed a NAV report
            If FaktID = 0 Or FaktID > 0 And RecNum > 0 Then
                ' Provider labels are filled only for a real invoice, since WkrPrint was loaded
                ' for its provider only in that case.
                If FaktID > 0 Then
                    .ID = ID
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' objNet.Utg1 chooses the identifier: 1 gives the six ddMMyy digits of
                    ' WkrFDato followed by WkrPersNr, and 2 gives OrgNo. Any other value leaves
                    ' the label as the template has it.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If

                    '---Perioden.
                    .lblPeriod.Text = Periods

                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If
                ' With FaktID 0, RecNum stays 0, so the template's own text remains here.
                If RecNum > 0 Then
                    .lblAttachmentCount.Text = CStr(RecNum)
                End If

                ' Each lblAmountN / lblCorrN pair is one form row. The numbering follows the form,
                ' not the order used in the loop; for example, NoAUX4 is shown in row 3 and
                ' NoFrikort in row 1. Only non-zero totals are written, and the Double is
                ' converted to text when assigned.
                If Val(NoFrikort) <> 0 Then .lblAmount1.Text = Val(NoFrikort)
                If Val(NoFrikortC) <> 0 Then .lblCorr1.Text = Val(NoFrikortC)
                If Val(NoSMT) <> 0 Then .lblAmount2.Text = Val(NoSMT)
                If Val(NoSMTC) <> 0 Then .lblCorr2.Text = Val(NoSMTC)
                If Val(NoAUX4) <> 0 Then .lblAmount3.Text = Val(NoAUX4)
                If Val(NoAUX4C) <> 0 Then .lblCorr3.Text = Val(NoAUX4C)
                If Val(NoAUX1) <> 0 Then .lblAmount4.Text = Val(NoAUX1)
                If Val(NoAUX1C) <> 0 Then .lblCorr4.Text = Val(NoAUX1C)
                If Val(NoAUX2) <> 0 Then .lblAmount5.Text = Val(NoAUX2)
                If Val(NoAUX2C) <> 0 Then .lblCorr5.Text = Val(NoAUX2C)
                If Val(NoSAMK) <> 0 Then .lblAmount6.Text = Val(NoSAMK)
                If Val(NoSAMKC) <> 0 Then .lblCorr6.Text = Val(NoSAMKC)
                If Val(NoPerioA) <> 0 Then .lblAmount7.Text = Val(NoPerioA)
                If Val(NoPerioAC) <> 0 Then .lblCorr7.Text = Val(NoPerioAC)
                If Val(NoPerioB) <> 0 Then .lblAmount8.Text = Val(NoPerioB)
                If Val(NoPerioBC) <> 0 Then .lblCorr8.Text = Val(NoPerioBC)
                If Val(NoAUX3) <> 0 Then .lblAmount9.Text = Val(NoAUX3)
                If Val(NoAUX3C) <> 0 Then .lblCorr9.Text = Val(NoAUX3C)
                If Val(NoBITTF) <> 0 Then .lblAmount10.Text = Val(NoBITTF)
                If Val(NoBITTFC) <> 0 Then .lblCorr10.Text = Val(NoBITTFC)
                If Val(NoBITT) <> 0 Then .lblAmount11.Text = Val(NoBITT)
                If Val(NoBITTC) <> 0 Then .lblCorr11.Text = Val(NoBITTC)
                If Val(NoRefundsA) <> 0 Then .lblAmount12.Text = Val(NoRefundsA)
                If Val(NoRefundsAC) <> 0 Then .lblCorr12.Text = Val(NoRefundsAC)
                If Val(NoRefundsB) <> 0 Then .lblAmount13.Text = Val(NoRefundsB)
                If Val(NoRefundsBC) <> 0 Then .lblCorr13.Text = Val(NoRefundsBC)
                If Val(NoRefundsD) <> 0 Then .lblAmount14.Text = Val(NoRefundsD)
                If Val(NoRefundsDC) <> 0 Then .lblCorr14.Text = Val(NoRefundsDC)
                If Val(NoRefundsE) <> 0 Then .lblAmount15.Text = Val(NoRefundsE)
                If Val(NoRefundsEC) <> 0 Then .lblCorr15.Text = Val(NoRefundsEC)
                If Val(NoAUX17) <> 0 Then .lblAmount16.Text = Val(NoAUX17)
                If Val(NoAUX17C) <> 0 Then .lblCorr16.Text = Val(NoAUX17C)
                If Val(NoAUX18) <> 0 Then .lblAmount17.Text = Val(NoAUX18)
                If Val(NoAUX18C) <> 0 Then .lblCorr17.Text = Val(NoAUX18C)
                If Val(NoAUX13) <> 0 Then .lblAmount18.Text = Val(NoAUX13)
                If Val(NoAUX13C) <> 0 Then .lblCorr18.Text = Val(NoAUX13C)
                If Val(NoYrkes) <> 0 Then .lblAmount19.Text = Val(NoYrkes)
                If Val(NoYrkesC) <> 0 Then .lblCorr19.Text = Val(NoYrkesC)
                If Val(NoAUX10) <> 0 Then .lblAmount20.Text = Val(NoAUX10)
                If Val(NoAUX10C) <> 0 Then .lblCorr20.Text = Val(NoAUX10C)
                If Val(NoAUX11) <> 0 Then .lblAmount21.Text = Val(NoAUX11)
                If Val(NoAUX11C) <> 0 Then .lblCorr21.Text = Val(NoAUX11C)
                If Val(NoAUX14) <> 0 Then .lblAmount22.Text = Val(NoAUX14)
                If Val(NoAUX14C) <> 0 Then .lblCorr22.Text = Val(NoAUX14C)
                If Val(NoKrig) <> 0 Then .lblAmount23.Text = Val(NoKrig)
                If Val(NoKrigC) <> 0 Then .lblCorr23.Text = Val(NoKrigC)
                If Val(NoAUX16) <> 0 Then .lblAmount24.Text = Val(NoAUX16)
                If Val(NoAUX16C) <> 0 Then .lblCorr24.Text = Val(NoAUX16C)
                If Val(NoAUX15) <> 0 Then .lblAmount25.Text = Val(NoAUX15)
                If Val(NoAUX15C) <> 0 Then .lblCorr25.Text = Val(NoAUX15C)
                ' NoSum may exceed the sum of the 25 columns, because it also holds rows that
                ' matched no column.
                If Val(NoSum) <> 0 Then .lblSumAmount.Text = Val(NoSum)
                If FaktID > 0 Then
                    ' The account label, like the other provider labels, is written only when a
                    ' real invoice loaded WkrPrint.
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    If WkrPrint.PostNo <> "" Then
                        ' Single quotes in PostNo are doubled so the SQL string literal stays well
                        ' formed. An empty PostNo skips the lookup, leaving the municipality label
                        ' as the template has it.
                        Dim postNoText As String = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = postNoText
                    End If
                End If
                .lblID.Text = "ID: " & ID

                ' Detail.Tag holds the total appended to ", kr ". The number is converted to text
                ' with the current culture's formatting.
                .Detail.Tag = ", kr " & NoSum
                ' The bookmark uses the bill ID, which is empty for FaktID 0.
                .Detail.AddBookmark(ID)
                ' Run must come before the report is returned or printed, so that the labels set
                ' above are rendered into its pages.
                .Run()
                ' Lets pending window messages be handled after the possibly long report run.
                Application.DoEvents()

                ' The run report replaces the blank one assigned at the start; reportType is
                ' cleared below, but the return value still refers to this report.
                SkrivNoSamleregning09 = reportType
                If PrintRpt Then
                    ' The printed output is named after the bill ID and produced as
                    ' PrintType.WHTextFile.
                    PrintUI.PrintReport(reportType, "NAV05-06.22_ID" & ID, PrintType.WHTextFile)
                End If
            End If
        End With
        reportType = Nothing
        Application.DoEvents()
        ' This restore also runs when FaktID is 0, where IniWorker was never called with another
        ' provider.
        WkrPrint.IniWorker(pubWID, pubCID)
        Exit Function
Feil:
        ' On error the message is shown and the function returns whatever report was assigned so
        ' far. The provider of the current session is restored on this path too.
        VisErr("Norsk.SkrivNoSamleregning09")
        Err.Clear()
        ' RsPrefs may still be open if the error came from inside the loop; only that recordset is
        ' closed here.
        If RsPrefs IsNot Nothing AndAlso RsPrefs.State = ADODB.ObjectStateEnum.adStateOpen Then RsPrefs.Close()
        ' Clears the active error state, so the On Error Resume Next that follows takes effect. An
        ' error in the restore below is then ignored instead of escaping the handler.
        On Error GoTo -1
        On Error Resume Next
        WkrPrint.IniWorker(pubWID, pubCID)
    End Function

End Module
