' Builds the collective invoice form for one invoice ID from journal rows in the database, can
' send it to the printer, and returns the filled report. The function first reads the invoice's
' header journal row to choose the provider and work out the treatment period. It then loads that
' provider into the shared WkrPrint object and walks every other journal row of the invoice,
' adding each fee to one of 26 numbered form rows chosen by bill type; one type is split further
' by RefusjonOrto. Totals, provider details and the attachment count go into the report's labels
' before the report is run. Because WkrPrint is shared, it is reset to pubWID and pubCID on both
' the normal exit and the error exit.
Option Strict Off
Option Explicit On

Imports Rallavik.BusinessLogic
Imports ADODB
Imports System.Windows.Forms
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports
Imports Microsoft.VisualBasic.Compatibility


Partial Public Module Norsk



    ''' <summary>
    ''' FaktID 0 produces a blank form with no provider data. A positive FaktID fills the form only
    ''' when at least one row is counted. A negative FaktID, or an invoice with no counted rows,
    ''' returns the unrun ActiveReport created below. TOCnode is accepted but not read in this body.
    ''' </summary>
    Function SkrivNoSamleregning20(ByVal FaktID As Long, ByVal PrintRpt As Boolean, ByVal _InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport

        ' Any runtime error jumps to feil, which shows the error and still returns RegnR. The
        ' caller therefore always gets a report object and never an exception.
        On Error GoTo feil

        ' Return value. It stays a new, empty report unless the fill branch below replaces it with
        ' rpt, so paths that skip that branch return this placeholder.
        Dim RegnR As New DataDynamics.ActiveReports.ActiveReport
        Dim rstKassen As ADODB.Recordset
        ' Provider keys read from the header row's BID and RID columns and passed to
        ' WkrPrint.IniWorker.
        Dim pvBID As Long, pvCID As Long

        ' pvID is the invoice number from Betaling. It stays empty when FaktID is 0, so the ID
        ' label then reads just "ID: ".
        Dim pvID As String = "", PeriodString As String = ""
        Dim i As String

        ' Counts the rows that are not skipped. It drives both the attachment label and the
        ' decision whether to fill the form at all.
        Dim Antall_Vedlegg As Long
        Dim SumAmount As Double

        Dim Journal_RegningType As Object

        ' In VB.NET the As Double applies to both names in each pair, so every accumulator starts
        ' at 0. The trailing letter matches the form row whose number is the suffix, for example 7
        ' is G.
        Dim pvRegAmount1, pvCorrAmount1 As Double 'A
        Dim pvRegAmount2, pvCorrAmount2 As Double 'B
        Dim pvRegAmount3, pvCorrAmount3 As Double 'C
        Dim pvRegAmount4, pvCorrAmount4 As Double 'D
        Dim pvRegAmount5, pvCorrAmount5 As Double 'E
        Dim pvRegAmount6, pvCorrAmount6 As Double 'F
        Dim pvRegAmount7, pvCorrAmount7 As Double 'G 
        Dim pvRegAmount8, pvCorrAmount8 As Double 'H
        Dim pvRegAmount9, pvCorrAmount9 As Double 'I
        Dim pvRegAmount10, pvCorrAmount10 As Double 'J
        Dim pvRegAmount11, pvCorrAmount11 As Double 'K
        Dim pvRegAmount12, pvCorrAmount12 As Double 'L
        Dim pvRegAmount13, pvCorrAmount13 As Double 'M
        Dim pvRegAmount14, pvCorrAmount14 As Double 'N
        Dim pvRegAmount15, pvCorrAmount15 As Double 'O
        Dim pvRegAmount16, pvCorrAmount16 As Double 'P
        Dim pvRegAmount17, pvCorrAmount17 As Double 'Q
        Dim pvRegAmount18, pvCorrAmount18 As Double 'R
        Dim pvRegAmount19, pvCorrAmount19 As Double 'S
        Dim pvRegAmount20, pvCorrAmount20 As Double 'T
        Dim pvRegAmount21, pvCorrAmount21 As Double 'U
        Dim pvRegAmount22, pvCorrAmount22 As Double 'V
        Dim pvRegAmount23, pvCorrAmount23 As Double 'W
        Dim pvRegAmount24, pvCorrAmount24 As Double 'X
        Dim pvRegAmount25, pvCorrAmount25 As Double 'Y
        Dim pvRegAmount26, pvCorrAmount26 As Double 'Z

        ' True means the current row is included. It is set False only for rows that
        ' JOURNAL1.RolledBackRecord reports as rolled back.
        Dim IkkeTagMedVedlegg As Boolean
        ' When set, each fee is also recorded in the matching pvCorrAmount, subtracted for most
        ' rows but added for row 1. The row is then left out of SumAmount and Antall_Vedlegg.
        Dim MedKorreksjon As Boolean
        Dim RefusjonOrto As Double

        ' All database work sits inside this branch, so FaktID 0 skips straight to building an
        ' empty form.
        If FaktID > 0 Then
             
            rstKassen = New Recordset
            ' Journal code 22000 marks the invoice header row. Only the first match is read, for
            ' provider keys and the fallback period.
            rstKassen.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID.ToString, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            'henter WID & CID i første record
            If Not rstKassen.EOF Then
                ' IkkeNullTall is used so a NULL column becomes a number instead of raising an
                ' error and jumping to feil.
                pvBID = DataKonv.IkkeNullTall(rstKassen.Fields("BID").Value)
                pvCID = DataKonv.IkkeNullTall(rstKassen.Fields("RID").Value)

                Dim rstLinje As New ADODB.Recordset
                ' Joins the invoice's lines to the journal rows sharing their TVRID and sorts by
                ' date. The first and last records then hold the earliest and latest dates of the
                ' period.
                rstLinje.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID.ToString & ") ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not rstLinje.EOF Then
                    ' BehDato is preferred when it holds a date; otherwise the line's Dato is
                    ' used. The same rule is applied again at the other end of the period.
                    If IsDate(rstLinje.Fields("BehDato").Value) Then
                        PeriodString = Format(mod_Tekniker.BStr(rstLinje.Fields("BehDato").Value), "Short Date")
                    Else
                        PeriodString = Format(mod_Tekniker.BStr(rstLinje.Fields("Dato").Value), "Short Date")
                    End If
                    ' MoveLast relies on the keyset cursor opened above. A forward-only cursor
                    ' could not jump to the final record.
                    rstLinje.MoveLast()

                    If IsDate(rstLinje.Fields("BehDato").Value) Then
                        PeriodString = PeriodString & " - " & Format(mod_Tekniker.BStr(rstLinje.Fields("BehDato").Value), "Short Date")
                    Else
                        PeriodString = PeriodString & " - " & Format(mod_Tekniker.BStr(rstLinje.Fields("Dato").Value), "Short Date")
                    End If
                    rstLinje.Close()

                Else
                    ' When the invoice has no joined lines, the period falls back to the header
                    ' row's date as month and two-digit year, with no range.
                    PeriodString = VB6.Format(rstKassen.Fields("Dato").Value, "mmyy")
                    rstLinje.Close()
                End If
            Else
                ' When no header row exists, the provider falls back to pubWID and pubCID and the
                ' period to today's month and year.
                pvBID = pubWID
                pvCID = pubCID
                PeriodString = VB6.Format(DateTime.Today, "mmyy")
            End If
            rstKassen.Close()
            rstKassen = Nothing


            ' Loads name, address, IDs and account for the invoice's provider into WkrPrint. The
            ' label code below reads those fields, so this call must come before the report is
            ' filled.
            WkrPrint.IniWorker(pvBID, pvCID)



            rstKassen = New ADODB.Recordset
            ' Code 22000 is excluded so the header row is not counted as a line. Hon, ID and the
            ' other journal columns come from Journal.* and are read per row below.
            rstKassen.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID.ToString & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            While Not rstKassen.EOF
                ' Rolled-back rows are skipped entirely. They add to no row, to no sum and to no
                ' attachment count.
                If JOURNAL1.RolledBackRecord(rstKassen.Fields("ID").Value, Nothing) Then
                    IkkeTagMedVedlegg = False
                Else
                    IkkeTagMedVedlegg = True
                End If
                If IkkeTagMedVedlegg = True Then
                    Journal_RegningType = rstKassen.Fields("Regningtype").Value
                    ' These four bill types share the free-card rule. Any of them with a
                    ' PasFrikortDato goes to row 1 (A); otherwise each goes to its own row.
                    If Journal_RegningType = OpusNRefType19.PerioA OrElse Journal_RegningType = OpusNRefType19.PerioB OrElse Journal_RegningType = OpusNRefType19.SAMK OrElse Journal_RegningType = OpusNRefType19.BittF Then
                        ' BStr turns the date field into text, so an empty or NULL PasFrikortDato
                        ' sends the fee to its type's own row. For example, a PerioA fee of 500
                        ' without a date adds 500 to row 7; with a date it adds 500 to row 1.
                        If BStr(rstKassen.Fields("PasFrikortDato").Value) <> "" Then
                            pvRegAmount1 = pvRegAmount1 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                            If MedKorreksjon Then pvCorrAmount1 = pvCorrAmount1 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        Else
                            ' The field is read again here instead of using Journal_RegningType.
                            ' Row numbers do not follow type order: PerioA is 7, PerioB 8, SAMK 6
                            ' and BittF 10.
                            Select Case rstKassen.Fields("Regningtype").Value
                                Case OpusNRefType19.PerioA
                                    pvRegAmount7 = pvRegAmount7 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                                    If MedKorreksjon Then pvCorrAmount7 = pvCorrAmount7 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                                Case OpusNRefType19.PerioB
                                    pvRegAmount8 = pvRegAmount8 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                                    If MedKorreksjon Then pvCorrAmount8 = pvCorrAmount8 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                                Case OpusNRefType19.SAMK
                                    pvRegAmount6 = pvRegAmount6 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                                    If MedKorreksjon Then pvCorrAmount6 = pvCorrAmount6 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                                Case OpusNRefType19.BittF
                                    pvRegAmount10 = pvRegAmount10 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                                    If MedKorreksjon Then pvCorrAmount10 = pvCorrAmount10 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                            End Select
                        End If
                    ElseIf Journal_RegningType = OpusNRefType19.sMT Then
                        pvRegAmount2 = pvRegAmount2 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount2 = pvCorrAmount2 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.YrkesSkade Then
                        pvRegAmount19 = pvRegAmount19 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount19 = pvCorrAmount19 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.Krigspensjon Then
                        pvRegAmount23 = pvRegAmount23 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount23 = pvCorrAmount23 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.IB Then
                        pvRegAmount5 = pvRegAmount5 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount5 = pvCorrAmount5 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.Kreft Then
                        pvRegAmount4 = pvRegAmount4 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount4 = pvCorrAmount4 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.Bitt Then
                        ' Bitt fees are split by the row's RefusjonOrto value: 3 goes to row 11, 5
                        ' to 12, 2 to 13, 4 to 14 and 1 to 15. Any other value adds to no numbered
                        ' row, yet the fee still counts toward SumAmount and the attachment count.
                        RefusjonOrto = DataKonv.IkkeNullTall(rstKassen.Fields("RefusjonOrto").Value)
                        If RefusjonOrto = 3 Then 'KardiologenBrystsmerter
                            pvRegAmount11 = pvRegAmount11 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                            If MedKorreksjon Then pvCorrAmount11 = pvCorrAmount11 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        ElseIf RefusjonOrto = 5 Then 'FysioterapiC
                            pvRegAmount12 = pvRegAmount12 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                            If MedKorreksjon Then pvCorrAmount12 = pvCorrAmount12 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        ElseIf RefusjonOrto = 2 Then 'ErgoterapiB
                            pvRegAmount13 = pvRegAmount13 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                            If MedKorreksjon Then pvCorrAmount13 = pvCorrAmount13 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        ElseIf RefusjonOrto = 4 Then 'Logopedi
                            pvRegAmount14 = pvRegAmount14 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                            If MedKorreksjon Then pvCorrAmount14 = pvCorrAmount14 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        ElseIf RefusjonOrto = 1 Then 'FysterapiB
                            pvRegAmount15 = pvRegAmount15 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                            If MedKorreksjon Then pvCorrAmount15 = pvCorrAmount15 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        End If
                    ElseIf Journal_RegningType = OpusNRefType19.TUF Then
                        pvRegAmount9 = pvRegAmount9 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount9 = pvCorrAmount9 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.LKGSpalte Then
                        pvRegAmount3 = pvRegAmount3 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount3 = pvCorrAmount3 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.TannskadeB Then
                        pvRegAmount21 = pvRegAmount21 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount21 = pvCorrAmount21 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.Attrisjon Then
                        pvRegAmount16 = pvRegAmount16 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount16 = pvCorrAmount16 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.Hypo Then
                        pvRegAmount17 = pvRegAmount17 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount17 = pvCorrAmount17 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.Allergi Then
                        pvRegAmount18 = pvRegAmount18 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount18 = pvCorrAmount18 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.TannskadeA Then
                        pvRegAmount20 = pvRegAmount20 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount20 = pvCorrAmount20 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.MEvne Then
                        pvRegAmount22 = pvRegAmount22 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount22 = pvCorrAmount22 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.ErklYrkesskade Then
                        pvRegAmount24 = pvRegAmount24 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount24 = pvCorrAmount24 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.RøntgenLege Then
                        pvRegAmount25 = pvRegAmount25 + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount25 = pvCorrAmount25 - DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                    ElseIf Journal_RegningType = OpusNRefType19.Tanntap Then
                        ' This branch converts Hon with mod_Tekniker.BNum, while the other
                        ' branches use DataKonv.IkkeNullTall.
                        pvRegAmount26 = pvRegAmount26 + mod_Tekniker.BNum(rstKassen.Fields("Hon").Value)
                        If MedKorreksjon Then pvCorrAmount26 = pvCorrAmount26 - mod_Tekniker.BNum(rstKassen.Fields("Hon").Value)
                    End If

                    ' The sum and count include every non-skipped row, even one whose bill type
                    ' matched no branch. SumAmount can therefore exceed the total of the 26 rows.
                    ' For example, fees of 500 and 300 on two included rows give SumAmount 800 and
                    ' Antall_Vedlegg 2.
                    If Not (MedKorreksjon) Then
                        SumAmount = SumAmount + DataKonv.IkkeNullTall(rstKassen.Fields("Hon").Value)
                        Antall_Vedlegg = Antall_Vedlegg + 1
                    End If

                End If
                ' The loop ends at EOF, so an invoice with no lines leaves every accumulator at 0
                ' and Antall_Vedlegg at 0.
                rstKassen.MoveNext()
            End While
            rstKassen.Close()
            rstKassen = Nothing

            'Henter regningens nr
            pvID = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID.ToString, True, Nothing))

        End If

        ' The report takes the insurance system as a constructor argument. The document name set
        ' next is what the report document carries.
        Dim rpt As New rptNoTSamleregning20(_InsuranceSystem)
        With rpt
            .Document.Name = "Samleregning NAV 05-06.22"

            ' With FaktID positive and no counted rows, nothing is filled or run. RegnR then keeps
            ' the empty report from the top of the function.
            If (FaktID = 0 Or (FaktID > 0 And Antall_Vedlegg > 0)) Then 'Ellers ikke fylle ut rapporten

                ' Provider fields and the period are filled only for a real invoice, which leaves
                ' them blank on a FaktID 0 form.
                If FaktID > 0 Then
                    'En record
                    .ID = pvID

                    'Utreder
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                    ' When objNet.Utg1 is 1, the identity field is the birth date as ddMMyy
                    ' followed by the personal number. When it is 2, it is the organisation
                    ' number. Any other value leaves the label untouched.
                    If objNet.Utg1 = 1 Then  'Utreder er personer
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then 'Utreder er firmaer
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If

                    ' Holds either a range of two short dates or a single month-and-year value,
                    ' depending on which branch built it above.
                    .lblPeriod.Text = PeriodString
                    .lblHPRdata.Text = WkrPrint.ProviderID

                End If


                ' The attachment count stays blank when zero, which can only happen here for
                ' FaktID 0.
                If Antall_Vedlegg > 0 Then
                    .lblAttachmentCount.Text = Antall_Vedlegg
                End If


                'Legger til amounts
                If Val(pvRegAmount1) <> 0 Then .lblAmount1.Text = Val(pvRegAmount1)
                ' Each row's amount and correction label is written only when its total is
                ' non-zero, so unused rows stay blank on the printed form. Option Strict Off
                ' allows the numeric Val result to be assigned to Text.
                If Val(pvCorrAmount1) <> 0 Then .lblCorr1.Text = Val(pvCorrAmount1)

                If Val(pvRegAmount2) <> 0 Then .lblAmount2.Text = Val(pvRegAmount2)
                If Val(pvCorrAmount2) <> 0 Then .lblCorr2.Text = Val(pvCorrAmount2)

                If Val(pvRegAmount3) <> 0 Then .lblAmount3.Text = Val(pvRegAmount3)
                If Val(pvCorrAmount3) <> 0 Then .lblCorr3.Text = Val(pvCorrAmount3)

                If Val(pvRegAmount4) <> 0 Then .lblAmount4.Text = Val(pvRegAmount4)
                If Val(pvCorrAmount4) <> 0 Then .lblCorr4.Text = Val(pvCorrAmount4)

                If Val(pvRegAmount5) <> 0 Then .lblAmount5.Text = Val(pvRegAmount5)
                If Val(pvCorrAmount5) <> 0 Then .lblCorr5.Text = Val(pvCorrAmount5)

                If Val(pvRegAmount6) <> 0 Then .lblAmount6.Text = Val(pvRegAmount6)
                If Val(pvCorrAmount6) <> 0 Then .lblCorr6.Text = Val(pvCorrAmount6)

                If Val(pvRegAmount7) <> 0 Then .lblAmount7.Text = Val(pvRegAmount7)
                If Val(pvCorrAmount7) <> 0 Then .lblCorr7.Text = Val(pvCorrAmount7)


                If Val(pvRegAmount8) <> 0 Then .lblAmount8.Text = Val(pvRegAmount8)
                If Val(pvCorrAmount8) <> 0 Then .lblCorr8.Text = Val(pvCorrAmount8)

                If Val(pvRegAmount9) <> 0 Then .lblAmount9.Text = Val(pvRegAmount9)
                If Val(pvCorrAmount9) <> 0 Then .lblCorr9.Text = Val(pvCorrAmount9)

                If Val(pvRegAmount10) <> 0 Then .lblAmount10.Text = Val(pvRegAmount10)
                If Val(pvCorrAmount10) <> 0 Then .lblCorr10.Text = Val(pvCorrAmount10)

                If Val(pvRegAmount11) <> 0 Then .lblAmount11.Text = Val(pvRegAmount11)
                If Val(pvCorrAmount11) <> 0 Then .lblCorr11.Text = Val(pvCorrAmount11)

                If Val(pvRegAmount12) <> 0 Then .lblAmount12.Text = Val(pvRegAmount12)
                If Val(pvCorrAmount12) <> 0 Then .lblCorr12.Text = Val(pvCorrAmount12)

                If Val(pvRegAmount13) <> 0 Then .lblAmount13.Text = Val(pvRegAmount13)
                If Val(pvCorrAmount13) <> 0 Then .lblCorr13.Text = Val(pvCorrAmount13)

                If Val(pvRegAmount14) <> 0 Then .lblAmount14.Text = Val(pvRegAmount14)
                If Val(pvCorrAmount14) <> 0 Then .lblCorr14.Text = Val(pvCorrAmount14)

                If Val(pvRegAmount15) <> 0 Then .lblAmount15.Text = Val(pvRegAmount15)
                If Val(pvCorrAmount15) <> 0 Then .lblCorr15.Text = Val(pvCorrAmount15)

                If Val(pvRegAmount16) <> 0 Then .lblAmount16.Text = Val(pvRegAmount16)
                If Val(pvCorrAmount16) <> 0 Then .lblCorr16.Text = Val(pvCorrAmount16)

                If Val(pvRegAmount17) <> 0 Then .lblAmount17.Text = Val(pvRegAmount17)
                If Val(pvCorrAmount17) <> 0 Then .lblCorr17.Text = Val(pvCorrAmount17)

                If Val(pvRegAmount18) <> 0 Then .lblAmount18.Text = Val(pvRegAmount18)
                If Val(pvCorrAmount18) <> 0 Then .lblCorr18.Text = Val(pvCorrAmount18)

                If Val(pvRegAmount19) <> 0 Then .lblAmount19.Text = Val(pvRegAmount19)
                If Val(pvCorrAmount19) <> 0 Then .lblCorr19.Text = Val(pvCorrAmount19)

                If Val(pvRegAmount20) <> 0 Then .lblAmount20.Text = Val(pvRegAmount20)
                If Val(pvCorrAmount20) <> 0 Then .lblCorr20.Text = Val(pvCorrAmount20)

                If Val(pvRegAmount21) <> 0 Then .lblAmount21.Text = Val(pvRegAmount21)
                If Val(pvCorrAmount21) <> 0 Then .lblCorr21.Text = Val(pvCorrAmount21)

                If Val(pvRegAmount22) <> 0 Then .lblAmount22.Text = Val(pvRegAmount22)
                If Val(pvCorrAmount22) <> 0 Then .lblCorr22.Text = Val(pvCorrAmount22)

                If Val(pvRegAmount23) <> 0 Then .lblAmount23.Text = Val(pvRegAmount23)
                If Val(pvCorrAmount23) <> 0 Then .lblCorr23.Text = Val(pvCorrAmount23)

                If Val(pvRegAmount24) <> 0 Then .lblAmount24.Text = Val(pvRegAmount24)
                If Val(pvCorrAmount24) <> 0 Then .lblCorr24.Text = Val(pvCorrAmount24)

                If Val(pvRegAmount25) <> 0 Then .lblAmount25.Text = Val(pvRegAmount25)
                If Val(pvCorrAmount25) <> 0 Then .lblCorr25.Text = Val(pvCorrAmount25)

                If Val(pvRegAmount26) <> 0 Then .lblAmount26.Text = Val(pvRegAmount26)
                If Val(pvCorrAmount26) <> 0 Then .lblCorr26.Text = Val(pvCorrAmount26)

                ' The sum label follows the same rule and stays blank when no fee was counted.
                If Val(SumAmount) <> 0 Then .lblSumAmount.Text = Val(SumAmount)

                If FaktID > 0 Then
                    'Dette skal komme fra Wkr tabellen (kontonummer)
                    .lblProviderAccount.Text = WkrPrint.KtoNr

                    'TAXMUNICIPALITY
                    If WkrPrint.PostNo <> "" Then
                        ' The tax municipality is looked up by the provider's postal code. Single
                        ' quotes are doubled so the code fits inside the SQL string literal, and
                        ' DataKonv.IkkeNull guards against an empty lookup result.
                        i = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = i
                    End If

                End If

                ' Runs for blank forms too, so a FaktID 0 report shows "ID: " with nothing after
                ' it.
                .lblID.Text = "ID: " & pvID
                ' The Detail section's tag carries the total as ", kr " plus SumAmount. The
                ' bookmark added next uses the invoice number, so each invoice gets its own entry
                ' in the report's bookmark list.
                CType(.Detail, DataDynamics.ActiveReports.Section).Tag = ", kr " & SumAmount
                CType(.Detail, DataDynamics.ActiveReports.Section).AddBookmark(pvID)
                ' Run must come before printing or returning, since it generates the report's
                ' pages from the labels set above.
                .Run()

                ' Lets the Windows Forms message loop process pending events after generating the
                ' report and before it is sent to the printer.
                Application.DoEvents()

                'Skriver rapporten
                RegnR = rpt

                ' The print job is named "NAV05-06.22_ID" plus the invoice number. When PrintRpt
                ' is False, the report is only returned.
                If PrintRpt = True Then
                    PrintUI.PrintReport(rpt, "NAV05-06.22_ID" & pvID)
                End If

            End If  'Hvis exportere neavnet kun objekter med mer enn 0 vedlegg
        End With


        ' Only the local variable is cleared. RegnR still refers to the report when it was filled,
        ' so the caller receives it.
        rpt = Nothing
        Application.DoEvents()
        ' Restores the logged-in worker so later printing does not keep the invoice's provider.
        ' The error path at feil restores it as well.
        WkrPrint.IniWorker(pubWID, pubCID)
        Return RegnR

' Error exit. It returns whatever RegnR holds at the time of the failure, either the empty
' placeholder or the run report.
feil:
        VisErr("Norsk.SkrivNoSamleregning20")
        Err.Clear()
        ' On Error GoTo -1 clears the active error-handling state. Resume Next then lets the
        ' restoring call below run even if it fails too.
        On Error GoTo -1
        On Error Resume Next
        WkrPrint.IniWorker(pubWID, pubCID)
        Return RegnR
    End Function
End Module
