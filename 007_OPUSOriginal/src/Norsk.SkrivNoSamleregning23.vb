' Builds the collective NAV claim form for one invoice (FaktID) as an ActiveReports document,
' optionally prints it, and returns it. For a positive FaktID it reads the invoice's 22000 journal
' row to find the provider and the period, and loads that provider into the shared WkrPrint
' object. It then walks each non-rolled-back journal line on the invoice through TKassen, adding
' each fee (Hon) to one of 26 category sums chosen by RegningType and, for Bitt, by RefusjonOrto.
' The sums, the line count and the provider data fill the rptNoTSamleregning20 labels before Run.
' WkrPrint is reset to pubWID/pubCID before returning, on both the normal and the error path.
Option Strict Off
Option Explicit On

Imports System.Globalization.CultureInfo
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf

Partial Public Module Norsk



    ''' <summary>
    ''' Returns the filled report, or the blank ActiveReport created below when nothing was filled.
    ''' That happens for a negative FaktID, or for a positive FaktID whose lines add no counted
    ''' rows. FaktID = 0 fills and runs an empty form with no provider data and the ID label "ID: ".
    ''' PrintRpt also sends a filled report to the printer.
    ''' </summary>
    Function SkrivNoSamleregning23(ByVal FaktID As Long, ByVal PrintRpt As Boolean, ByVal _InsuranceSystem As OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport

        ' Sum is the total fee shown as the form total. EHB_Sum counts the lines added to it and
        ' becomes the attachment count. A positive FaktID only yields a form when EHB_Sum > 0.
        Dim Sum As Double
        Dim EHB_Sum As Long

        ' One running fee total per form row. They map to lblAmount1 to lblAmount26 in the order
        ' assigned further down, so RRSum fills row 1 and TannTapSum fills row 26.
        Dim RRSum As Double
        Dim sMTSum As Double
        Dim LKGSum As Double
        Dim KSum As Double
        Dim IBSum As Double
        Dim SAMKSum As Double
        Dim PERIOASum As Double
        Dim PERIOBSum As Double
        Dim TUFSum As Double
        Dim BittFSum As Double
        Dim Orto1Sum As Double
        Dim Orto2Sum As Double
        Dim Orto3Sum As Double
        Dim Orto4Sum As Double
        Dim Orto5Sum As Double
        Dim ATTRISum As Double
        Dim HypoSum As Double
        Dim AllergiSum As Double
        Dim YSSum As Double
        Dim TannskadeASum As Double
        Dim TannskadeBSum As Double
        Dim MEvneSum As Double
        Dim KrigsSum As Double
        Dim ErstErklSum As Double
        Dim RolegvSum As Double
        Dim TannTapSum As Double

        ' Correction sums for the lblCorr rows. They only change under NoTSamleregningAktiv1, and
        ' then by subtracting the same fee that went into the matching amount sum.
        ' EHB_PlafTilleggSum is the exception: it adds the fee.
        Dim EHB_PlafTilleggSum As Double
        Dim EHB_sMTSum As Double
        Dim EHB_LKGSum As Double
        Dim EHB_KSum As Double
        Dim EHB_IBSum As Double
        Dim EHB_SAMKSum As Double
        Dim EHB_PERIOASum As Double
        Dim EHB_PERIOBSum As Double
        Dim EHB_TUFSum As Double
        Dim EHB_BittFSum As Double
        Dim EHB_Orto1Sum As Double
        Dim EHB_Orto2Sum As Double
        Dim EHB_Orto3Sum As Double
        Dim EHB_Orto4Sum As Double
        Dim EHB_Orto5Sum As Double
        Dim EHB_ATTRISum As Double
        Dim EHB_HypoSum As Double
        Dim EHB_AllergiSum As Double
        Dim EHB_YSSum As Double
        Dim EHB_TannskadeASum As Double
        Dim EHB_TannskadeBSum As Double
        Dim EHB_MEvneSum As Double
        Dim EHB_KrigsSum As Double
        Dim EHB_ErstErklSum As Double
        Dim EHB_RolegvSum As Double
        Dim EHB_TannTapSum As Double

        ' Chooses between the two accumulation modes. When False, each line feeds Sum and EHB_Sum.
        ' When True, each line feeds the correction sums instead.
        Dim NoTSamleregningAktiv1 As Boolean

        ' Any runtime error jumps to ErrorHandler, which reports it, restores WkrPrint and returns
        ' whatever rptReport holds at that moment.
        On Error GoTo ErrorHandler
        ' Default return value; it stays a blank report unless the form is filled and run below.
        Dim rptReport As New DataDynamics.ActiveReports.ActiveReport
        Dim rs As ADODB.Recordset
        Dim rs_Trans As ADODB.Recordset
        Dim FakturaNo As String
        Dim Period As String

        Dim BID As Long
        Dim CID As Long
        Dim Retur As String
        Dim mGoNext As Boolean

        ' Both start empty, so FaktID <= 0 leaves the invoice number and the period blank.
        FakturaNo = ""
        Period = ""

        ' Zero or negative FaktID skips all database work, so no provider, period or sums are
        ' loaded.
        If FaktID > 0 Then

            rs = New ADODB.Recordset
            ' The row with Kode 22000 is the invoice header. Its BID and RID become BID and CID
            ' for IniWorker, and its Dato is the fallback period.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then
                BID = DataKonv.IkkeNullTall(rs.Fields("BID").Value)
                CID = DataKonv.IkkeNullTall(rs.Fields("RID").Value)
                rs_Trans = New ADODB.Recordset
                ' Fetches the dates of journal lines that share a TVRID with the invoice's lines,
                ' oldest Dato first, so the first and last rows bound the period.
                rs_Trans.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & CStr(FaktID) & _
                        ") ORDER BY JLinje.Dato, JLinje.BehDato",
                        AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rs_Trans.EOF Then
                    ' Each end of the period prefers BehDato and falls back to Dato when BehDato
                    ' is not a date, for example when it is Null.
                    If IsDate(rs_Trans.Fields("BehDato").Value) Then
                        Period = Format(BStr(rs_Trans.Fields("BehDato").Value), "Short Date")
                    Else
                        Period = Format(BStr(rs_Trans.Fields("Dato").Value), "Short Date")
                    End If
                    ' The last row is the one with the latest Dato, with BehDato only breaking
                    ' ties, so the end date is not necessarily the latest BehDato.
                    rs_Trans.MoveLast()
                    If IsDate(rs_Trans.Fields("BehDato").Value) Then
                        Period = Period + " - " + Format(BStr(rs_Trans.Fields("BehDato").Value), "Short Date")
                    Else
                        Period = Period + " - " + Format(BStr(rs_Trans.Fields("Dato").Value), "Short Date")
                    End If
                    rs_Trans.Close()
                Else
                    ' With no linked lines, the period becomes a four-character month-and-year
                    ' string from the header's Dato instead of a date range.
                    Period = VB6.Format(rs.Fields("Dato").Value, "mmyy")
                    rs_Trans.Close()
                End If
            Else
                ' With no header row, pubWID and pubCID are used as the provider, with today's
                ' month and year as the period.
                BID = pubWID : CID = pubCID
                Period = VB6.Format(Today, "mmyy")
            End If
            rs.Close()
            rs = Nothing

            ' The parentheses pass copies, so IniWorker cannot change BID or CID. This loads
            ' the WkrPrint worker and the other provider data that the labels below read.
            WkrPrint.IniWorker((BID), (CID))

            rs = New ADODB.Recordset
            ' Every journal line on the invoice except the 22000 header, with its TKassen
            ' category. The WHERE filters on the Journal fields FaktID and Kode drop TKassen rows
            ' without a journal match. The ORDER BY only changes the order of accumulation, not
            ' the sums.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & " " & _
                    "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID" & " " & _
                    "WHERE FaktID = " & CStr(FaktID) & " AND Kode NOT IN (22000)" & " " & _
                    "ORDER BY RegningType, RefusjonOrto",
                    AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            Do While Not rs.EOF
                ' *** Don't process rolled back records ***
                If JOURNAL1.RolledBackRecord(CInt(rs.Fields("ID").Value), Nothing) Then
                    ' Rolled-back lines add nothing to any sum or to the attachment count.
                    mGoNext = False
                Else
                    mGoNext = True
                End If
                '*** End of rollback check ***

                If mGoNext Then
                    ' Each case adds the line's Hon, with Null read as 0 through IkkeNullTall, to
                    ' one category. A RegningType not listed below adds to no category but still
                    ' counts toward Sum and EHB_Sum.
                    Select Case rs.Fields("Regningtype").Value
                        Case OpusNRefType19.PerioA, OpusNRefType19.PerioB, OpusNRefType19.SAMK, OpusNRefType19.BittF
                            ' PerioA, PerioB, SAMK and BittF lines with a non-empty PasFrikortDato
                            ' all go to RRSum (row 1) instead of their own rows. Example: a PerioA
                            ' line with Hon 500 and a PasFrikortDato adds 500 to RRSum and nothing
                            ' to PERIOASum.
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                RRSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                If NoTSamleregningAktiv1 Then
                                    EHB_PlafTilleggSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                End If
                            Else
                                ' Reached only for lines without a PasFrikortDato. The same four
                                ' types then go to their own rows: PerioA to 7, PerioB to 8, SAMK
                                ' to 6 and BittF to 10.
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType19.PerioA
                                        PERIOASum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                        If NoTSamleregningAktiv1 Then
                                            EHB_PERIOASum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType19.PerioB
                                        PERIOBSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                        If NoTSamleregningAktiv1 Then
                                            EHB_PERIOBSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType19.SAMK
                                        SAMKSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                        If NoTSamleregningAktiv1 Then
                                            EHB_SAMKSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType19.BittF
                                        BittFSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                        If NoTSamleregningAktiv1 Then
                                            EHB_BittFSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType19.sMT
                            sMTSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_sMTSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.YrkesSkade
                            YSSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_YSSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Krigspensjon
                            KrigsSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_KrigsSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.IB
                            IBSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_IBSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Kreft
                            KSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_KSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Bitt
                            ' Bitt lines split by RefusjonOrto into rows 11 to 15, in the order 3,
                            ' 5, 2, 4, 1 as the labels are assigned. A value outside 1 to 5,
                            ' including Null read as 0, adds to no Orto row.
                            Select Case DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value)
                                Case 3
                                    Orto3Sum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    If NoTSamleregningAktiv1 Then
                                        EHB_Orto3Sum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    End If
                                Case 5
                                    Orto5Sum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    If NoTSamleregningAktiv1 Then
                                        EHB_Orto5Sum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    End If
                                Case 2
                                    Orto2Sum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    If NoTSamleregningAktiv1 Then
                                        EHB_Orto2Sum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    End If
                                Case 4
                                    Orto4Sum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    If NoTSamleregningAktiv1 Then
                                        EHB_Orto4Sum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    End If
                                Case 1
                                    Orto1Sum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    If NoTSamleregningAktiv1 Then
                                        EHB_Orto1Sum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                                    End If
                            End Select
                        Case OpusNRefType19.TUF
                            TUFSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_TUFSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.LKGSpalte
                            LKGSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_LKGSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.TannskadeB
                            TannskadeBSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_TannskadeBSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Attrisjon
                            ATTRISum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_ATTRISum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Hypo
                            HypoSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_HypoSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Allergi
                            AllergiSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_AllergiSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.TannskadeA
                            TannskadeASum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_TannskadeASum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.MEvne
                            MEvneSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_MEvneSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.ErklYrkesskade
                            ErstErklSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_ErstErklSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.RøntgenLege
                            RolegvSum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 Then
                                EHB_RolegvSum -= DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Tanntap
                            TannTapSum += BNum(rs.Fields("Hon").Value)
                            If NoTSamleregningAktiv1 = True Then
                                EHB_TannTapSum -= BNum(rs.Fields("Hon").Value)
                            End If
                    End Select

                    ' Sum and the line count only grow when NoTSamleregningAktiv1 is False. They
                    ' include each processed line, even one whose category matched no row, so Sum
                    ' can exceed the total of the rows.
                    If Not NoTSamleregningAktiv1 Then
                        Sum += DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                        EHB_Sum += 1
                    End If

                End If
                rs.MoveNext()
            Loop
            rs.Close()
            rs = Nothing

            FakturaNo = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & CStr(FaktID), True, Nothing))
        End If

        ' The report object is created even when it will not be filled, and is released at the end
        ' in that case.
        Dim rpt As New rptNoTSamleregning20((_InsuranceSystem))
        With rpt
            .Document.Name = "Samleregning NAV 05-06.22"

            ' A positive FaktID with no counted lines produces no form, so the caller receives the
            ' blank report. FaktID = 0 fills and runs an empty form.
            If FaktID = 0 Or (FaktID > 0 And EHB_Sum > 0) Then
                If FaktID > 0 Then
                    .ID = FakturaNo
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' objNet.Utg1 picks the provider identifier. A value of 1 prints WkrFDato as
                    ' ddMMyy followed by WkrPersNr, and 2 prints OrgNo. Any other value leaves the
                    ' label empty.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If
                    .lblPeriod.Text = Period
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If
                ' The number of counted lines is shown as the attachment count.
                If EHB_Sum > 0 Then .lblAttachmentCount.Text = EHB_Sum

                ' Each amount/correction pair is written only when non-zero, so empty rows stay
                ' blank instead of showing 0. The Orto and PERIO sums do not follow declaration
                ' order, so check this label mapping when moving a category.
                If Val(RRSum) <> 0 Then .lblAmount1.Text = Val(RRSum)
                If Val(EHB_PlafTilleggSum) <> 0 Then .lblCorr1.Text = Val(EHB_PlafTilleggSum)
                If Val(sMTSum) <> 0 Then .lblAmount2.Text = Val(sMTSum)
                If Val(EHB_sMTSum) <> 0 Then .lblCorr2.Text = Val(EHB_sMTSum)
                If Val(LKGSum) <> 0 Then .lblAmount3.Text = Val(LKGSum)
                If Val(EHB_LKGSum) <> 0 Then .lblCorr3.Text = Val(EHB_LKGSum)
                If Val(KSum) <> 0 Then .lblAmount4.Text = Val(KSum)
                If Val(EHB_KSum) <> 0 Then .lblCorr4.Text = Val(EHB_KSum)
                If Val(IBSum) <> 0 Then .lblAmount5.Text = Val(IBSum)
                If Val(EHB_IBSum) <> 0 Then .lblCorr5.Text = Val(EHB_IBSum)
                If Val(SAMKSum) <> 0 Then .lblAmount6.Text = Val(SAMKSum)
                If Val(EHB_SAMKSum) <> 0 Then .lblCorr6.Text = Val(EHB_SAMKSum)
                If Val(PERIOASum) <> 0 Then .lblAmount7.Text = Val(PERIOASum)
                If Val(EHB_PERIOASum) <> 0 Then .lblCorr7.Text = Val(EHB_PERIOASum)
                If Val(PERIOBSum) <> 0 Then .lblAmount8.Text = Val(PERIOBSum)
                If Val(EHB_PERIOBSum) <> 0 Then .lblCorr8.Text = Val(EHB_PERIOBSum)
                If Val(TUFSum) <> 0 Then .lblAmount9.Text = Val(TUFSum)
                If Val(EHB_TUFSum) <> 0 Then .lblCorr9.Text = Val(EHB_TUFSum)
                If Val(BittFSum) <> 0 Then .lblAmount10.Text = Val(BittFSum)
                If Val(EHB_BittFSum) <> 0 Then .lblCorr10.Text = Val(EHB_BittFSum)
                If Val(Orto3Sum) <> 0 Then .lblAmount11.Text = Val(Orto3Sum)
                If Val(EHB_Orto3Sum) <> 0 Then .lblCorr11.Text = Val(EHB_Orto3Sum)
                If Val(Orto5Sum) <> 0 Then .lblAmount12.Text = Val(Orto5Sum)
                If Val(EHB_Orto5Sum) <> 0 Then .lblCorr12.Text = Val(EHB_Orto5Sum)
                If Val(Orto2Sum) <> 0 Then .lblAmount13.Text = Val(Orto2Sum)
                If Val(EHB_Orto2Sum) <> 0 Then .lblCorr13.Text = Val(EHB_Orto2Sum)
                If Val(Orto4Sum) <> 0 Then .lblAmount14.Text = Val(Orto4Sum)
                If Val(EHB_Orto4Sum) <> 0 Then .lblCorr14.Text = Val(EHB_Orto4Sum)
                If Val(Orto1Sum) <> 0 Then .lblAmount15.Text = Val(Orto1Sum)
                If Val(EHB_Orto1Sum) <> 0 Then .lblCorr15.Text = Val(EHB_Orto1Sum)
                If Val(ATTRISum) <> 0 Then .lblAmount16.Text = Val(ATTRISum)
                If Val(EHB_ATTRISum) <> 0 Then .lblCorr16.Text = Val(EHB_ATTRISum)
                If Val(HypoSum) <> 0 Then .lblAmount17.Text = Val(HypoSum)
                If Val(EHB_HypoSum) <> 0 Then .lblCorr17.Text = Val(EHB_HypoSum)
                If Val(AllergiSum) <> 0 Then .lblAmount18.Text = Val(AllergiSum)
                If Val(EHB_AllergiSum) <> 0 Then .lblCorr18.Text = Val(EHB_AllergiSum)
                If Val(YSSum) <> 0 Then .lblAmount19.Text = Val(YSSum)
                If Val(EHB_YSSum) <> 0 Then .lblCorr19.Text = Val(EHB_YSSum)
                If Val(TannskadeASum) <> 0 Then .lblAmount20.Text = Val(TannskadeASum)
                If Val(EHB_TannskadeASum) <> 0 Then .lblCorr20.Text = Val(EHB_TannskadeASum)
                If Val(TannskadeBSum) <> 0 Then .lblAmount21.Text = Val(TannskadeBSum)
                If Val(EHB_TannskadeBSum) <> 0 Then .lblCorr21.Text = Val(EHB_TannskadeBSum)
                If Val(MEvneSum) <> 0 Then .lblAmount22.Text = Val(MEvneSum)
                If Val(EHB_MEvneSum) <> 0 Then .lblCorr22.Text = Val(EHB_MEvneSum)
                If Val(KrigsSum) <> 0 Then .lblAmount23.Text = Val(KrigsSum)
                If Val(EHB_KrigsSum) <> 0 Then .lblCorr23.Text = Val(EHB_KrigsSum)
                If Val(ErstErklSum) <> 0 Then .lblAmount24.Text = Val(ErstErklSum)
                If Val(EHB_ErstErklSum) <> 0 Then .lblCorr24.Text = Val(EHB_ErstErklSum)
                If Val(RolegvSum) <> 0 Then .lblAmount25.Text = Val(RolegvSum)
                If Val(EHB_RolegvSum) <> 0 Then .lblCorr25.Text = Val(EHB_RolegvSum)
                If Val(TannTapSum) <> 0 Then .lblAmount26.Text = Val(TannTapSum)
                If Val(EHB_TannTapSum) <> 0 Then .lblCorr26.Text = Val(EHB_TannTapSum)
                ' This total can differ from the sum of the row amounts, because lines with an
                ' unmatched category or RefusjonOrto still add to it.
                If Val(Sum) <> 0 Then .lblSumAmount.Text = Val(Sum)

                If FaktID > 0 Then
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    If WkrPrint.PostNo <> "" Then
                        ' Looks up the tax municipality from the provider's postal code, doubling
                        ' single quotes so the code fits inside the SQL literal. An empty PostNo
                        ' skips the lookup and leaves the label blank.
                        Retur = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = Retur
                    End If
                End If

                .lblID.Text = "ID: " & FakturaNo

                ' Stores the total on the Detail section's Tag with a ", kr " prefix; CStr formats
                ' it with the current culture's decimal separator.
                .Detail.Tag = ", kr " & CStr(Sum)

                ' The invoice number becomes the bookmark, which is empty for FaktID = 0.
                .Detail.AddBookmark(FakturaNo)

                ' Run renders the pages, so every label must be set before this call for it to
                ' appear in the generated document.
                .Run()

                ' Lets the UI process pending messages after rendering, before the report is
                ' handed back or printed.
                System.Windows.Forms.Application.DoEvents()
                ' rptReport takes the reference here, so setting rpt to Nothing later does not
                ' release the returned report.
                rptReport = rpt
                If PrintRpt Then
                    ' The print job name joins the form name with the invoice number.
                    OPUS.UI.General.PrintUI.PrintReport(rpt, "NAV05-06.22_ID" & FakturaNo, PrintType.eRepGeneral_Side_start)
                End If
            End If

        End With
        rpt = Nothing
        System.Windows.Forms.Application.DoEvents()
        ' Restores WkrPrint to pubWID/pubCID, since the load above replaced it with the invoice's
        ' provider.
        WkrPrint.IniWorker((pubWID), (pubCID))
        ' Returning here keeps the normal path from running into ErrorHandler.
        Return rptReport
ErrorHandler:
        ' Shows the error, tagged with this function's name.
        ErrMod.VisErr("Norsk.SkrivNoSamleregning23")
        Err.Clear()
        ' GoTo -1 clears the active error state so that Resume Next takes effect; without it, a
        ' second error inside the handler would not be trapped.
        On Error GoTo -1
        On Error Resume Next
        ' Same restore as on the normal path, so an error after the provider load does not leave
        ' WkrPrint on the invoice's provider.
        WkrPrint.IniWorker((pubWID), (pubCID))
        ' Returns the blank report, or the filled one if the error came after it was assigned.
        Return rptReport
    End Function

End Module
