' Builds and hands off a fixed-width text export of accounting totals for one transfer ID. The
' form's CreateDevis reads summed rows from SExport through ADO and groups them into blocks, one
' block per run of rows sharing a Datum value. Each block writes fourteen account lines whose
' amounts must net to zero across the whole file. The content is checked for balance, closed with
' a count trailer and passed to Brilato.PerformExport. The account numbers come from a clsAccounts
' collection loaded for UpgradeSupport.pubCID before any lines are built.
#Region "Imports"

Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.Global.OpusGlobal
Imports Patientregister.Global
Imports ADODB
Imports OPUS.Data.Main
Imports OPUS.Data.DataKonv
Imports OPUS.Global.Global
Imports OPUS.Original.Global
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Facade
Imports OPUS.BusinessLogic.Facade.Economy
Imports OPUS.Main
#End Region

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase
#Region "Devis"
#Region "Functions"
#End Region
#End Region

    ''' <summary>
    ''' Returns 1 only when content was built and PerformExport reported success, otherwise 0.
    ''' overforingsID is both the SExport filter and the customer number written into every line,
    ''' and the dtmDate argument is overwritten before it is first read.
    ''' </summary>
    Public Function CreateDevis(ByVal overforingsID As Integer, ByVal dtmDate As Date) As Integer
        'Skapar skrivning till fakturasystemet
        Dim strInnehall As String = ""
        Dim strAnvandarnummer As String = ""
        Dim lngKundnummer As Long
        ' Running total of every account amount written, across all date blocks; the file is
        ' refused unless it ends strictly between -1 and 1.
        Dim sSumma As Double = 0
        ' Counts the account lines written (fourteen per date block, so two blocks give 28); the
        ' header line is not counted, and the total goes into the trailer.
        Dim sumStartAmount As Long = 0
        ' These fourteen accumulators hold one date block's signed totals; they are flushed into
        ' lines and zeroed whenever the block ends.
        Dim dblKONTOINBET As Double
        Dim dblKORTINBET As Double
        Dim dblCENTRINBET As Double
        Dim dblPOSTGIROINBET As Double
        Dim dblARVODE As Double
        Dim dblFORSALJNING As Double
        Dim dblFINAVG As Double
        Dim dblRANTA As Double
        Dim dblFK_ANDEL As Double
        Dim dblBETALNINGFK As Double
        Dim dblUTESTAENDE As Double
        Dim dblMOMS1 As Double
        Dim dblMOMS2 As Double
        Dim dblAVSKRIVNINGAR As Double
        Dim strFoljeObj As ADODB.Recordset
        Dim strSql As String
        Dim strText As String
        Dim sObject As Object
        ' Counts loop passes; only its zero test matters, so the very first row can never end a
        ' block that has no rows yet.
        Dim intVersion As Integer
        ' Set when the current block must be written: either Datum changed or the recordset has
        ' just run out.
        Dim blnNewDate As Boolean
        Dim accCollection As clsAccounts

        ' The responsibility number must be exactly four characters, because it is padded into a
        ' fixed ten-character field of every account line.
        If (CType(OPUS.Global.OpusGlobal.Instance().ActiveBusiness, Opus.Data.Main.BusinessBase).ResponsibilityNo).Length <> 4 Then
            MsgBox("Det saknas ett ansvarsnummer på företages registerkort.", MsgBoxStyle.Exclamation)
            Return 0
        End If
        strAnvandarnummer = CType(OPUS.Global.OpusGlobal.Instance().ActiveBusiness, Opus.Data.Main.BusinessBase).ResponsibilityNo
        'felroutin.
        On Error GoTo ErrorHandler

        'Läs av databasen
        If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then
            AdoConExp = UpgradeSupport.AdoCon
        End If

        '*****************************
        'Skriv export fil.
        '******************+************
        lngKundnummer = overforingsID

        'Bygg främmande nycklar
        Dim AccountCollection As New clsAccounts
        accCollection = AccountCollection
        ' Loads the account mapping whose ExternNo values supply the six-character account field
        ' of each line.
        accCollection.GetByAccountingID(UpgradeSupport.pubCID)

        'Spaltnamn för Resultatverifikation
        strSql = "SELECT OverforingsID, RID, OverDato, Datum, " ' RID ingår ej i avstämning
        strSql = strSql & " Sum(KontInbet) AS KontInbet, Sum(KortInbet) AS KortInbet, Sum(CashKortInbet) AS CashKortInbet, Sum(CentrInbet) AS CentrInbet, "
        strSql = strSql & " Sum(PostGiroInbet) AS PostGiroInbet, Sum(BankGiroInbet) AS BankGiroInbet, Sum(Arvode) AS Arvode, Sum(Forsaljning) AS Forsaljning, "
        strSql = strSql & " Sum(FinAvg) AS FinAvg, Sum(Ranta) AS Ranta, Sum(Fakturerat) AS Fakturerat, Sum(FK_Andel) AS FK_Andel, Sum(BetalningFK) AS BetalningFK, "
        strSql = strSql & " Sum(Utestaende) AS Utestaende, Sum(Moms1) AS Moms1, Sum(Moms2) AS Moms2, Sum(Avskrivningar) AS Avskrivningar, Sum(AvskrivningarFK) AS AvskrivningarFK "
        ' One row per OverforingsID, RID, OverDato and Datum. Ordering is by OverDato,
        ' OverforingsID and RID rather than by Datum, so a Datum value that reappears after a
        ' different one starts a separate block.
        strSql = strSql & " FROM SExport WHERE overforingsid = " & overforingsID & " GROUP BY OverforingsID, RID, OverDato, Datum ORDER BY OverDato, OverforingsID, RID"

        'otroligt korkat att använda SExport för resultatverifikationen men har ingen aning vad som påverkas 
        'om jag ändrar det i databasen.
        strFoljeObj = New ADODB.Recordset
        ' Forward-only and read-only, so the loop gets a single pass and must accumulate as it
        ' goes rather than look back.
        strFoljeObj.Open(strSql, AdoConExp, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        ' No rows means nothing to export, so the function returns 0 before any file content or
        ' export call.
        If strFoljeObj.EOF = True Then
            strFoljeObj.Close()
            strFoljeObj = Nothing
            AccountCollection = Nothing
            Return 0
        Else
            ' Hour and minute for the export timestamp come from the ID. For ID 1234 these are 10
            ' and 34. For a non-negative ID they stay within 0-23 and 0-59, which New Date
            ' requires.
            Dim overFrommid As Integer = overforingsID Mod 24
            Dim overFromRid As Integer = overforingsID Mod 60
            ' Date part comes from the first row's OverDato, the earliest one given the ordering;
            ' seconds are always zero.
            dtmDate = New Date(Year(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), Month(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), Microsoft.VisualBasic.Day(CType(strFoljeObj.Fields.Item("OverDato").Value, Date)), overFrommid, overFromRid, 0)
        End If

        'Skriver aktuell post inkl. block och avslutande rad
        Err.Clear()
        ' A failure while resolving the path is swallowed and leaves endPath empty, which skips
        ' all content building below.
        On Error Resume Next

        Dim endPath As String = ""
        ' Yields a name such as Opus2Devis_42_YYMMDD.txt, with the customer number unpadded here.
        Dim filename As String = "Opus2Devis_" & lngKundnummer & "_" & dtmDate.ToString("yyMMdd") & ".txt"
        endPath = GetPathToDevisFile(filename)
        ' ************************************************
        '                   LADA FÖRBEREDELSE
        ' ************************************************
        On Error GoTo ErrorHandler

        ' With an empty path no header or lines are built, and PerformExport below is still
        ' called, with empty content.
        If endPath <> "" Then
            ' Header line: fixed prefix, then YYMMDD and HHMMSS of the derived timestamp. VB6
            ' Format reads MM after HH as minutes, so ID 1234 gives the time part 103400.
            strText = "1043" & "009801OPU" & VB6.Format(dtmDate, "YYMMDD") & VB6.Format(dtmDate, "HHMMSS")
            ' Converts the text in place to the OEM code page, so letters such as å and ä in the
            ' line descriptions come out in that character set; every line below repeats this.
            WINApi.CharToOemBuff(strText, strText, Len(strText))
            strInnehall = strText
            ' Seeds the block date from the first row so the first comparison below does not end a
            ' block.
            dtmDate = CType(strFoljeObj.Fields.Item("Datum").Value, Date)

            ' The loop keeps going one pass after EOF when blnNewDate is set, and that last pass
            ' flushes the final block.
            Do While Not strFoljeObj.EOF Or blnNewDate = True
                If Not strFoljeObj.EOF Or blnNewDate = True Then
                    If Not strFoljeObj.EOF Then
                        ' A change of Datum against the previous row ends the block. dtmDate still
                        ' holds the old date at this point, so the flushed lines carry the date
                        ' their amounts belong to.
                        If dtmDate <> strFoljeObj.Fields.Item("Datum").Value And intVersion <> 0 Then
                            blnNewDate = True
                        End If
                    End If

                    If blnNewDate = True Then
                        'Summeringen från blocket som inte skrivits ut... och annat.
                        'Ställer ett sista 0 efter kommatecknet.
                        dblCENTRINBET = VB6.Format(dblCENTRINBET, "####0.00")
                        dblFK_ANDEL = VB6.Format(dblFK_ANDEL, "####0.00") 'Varav Vårdavgift
                        dblUTESTAENDE = VB6.Format(dblUTESTAENDE, "####0.00") 'Fordringar patienter
                        dblBETALNINGFK = VB6.Format(dblBETALNINGFK, "####0.00")
                        dblARVODE = VB6.Format(dblARVODE, "####0.00") 'Patientavgifter
                        dblMOMS1 = VB6.Format(dblMOMS1, "####0.00") 'Utskriven mervärdesskatt 12%
                        dblMOMS2 = VB6.Format(dblMOMS2, "####0.00") 'Utskriven mervärdesskatt 25%
                        dblFINAVG = VB6.Format(dblFINAVG, "####0.00")
                        dblRANTA = VB6.Format(dblRANTA, "####0.00")
                        dblFORSALJNING = VB6.Format(dblFORSALJNING, "####0.00")
                        dblAVSKRIVNINGAR = VB6.Format(dblAVSKRIVNINGAR, "####0.00")
                        dblKONTOINBET = VB6.Format(dblKONTOINBET, "####0.00") 'Kassa
                        dblKORTINBET = VB6.Format(dblKORTINBET, "####0.00") 'Kves/kort inbet
                        dblPOSTGIROINBET = VB6.Format(dblPOSTGIROINBET, "####0.00") 'Postgirokonto inbet
                        ' Shared prefix of the block's lines. The customer number is zero-padded
                        ' to six digits (42 gives 000042). The year keeps its last two digits, and
                        ' month 3, day 7 give 030007. The responsibility number is padded to ten
                        ' characters, then ten spaces follow.
                        Dim strRadStart As String = "20098010000000000780780780" & Strings.Right(New String("0", 6) & lngKundnummer, 6) & Strings.Right("00" & Year(dtmDate), 2) & Strings.Right("00" & Month(dtmDate), 2) & "00" & Strings.Right("00" & Microsoft.VisualBasic.Day(dtmDate), 2) & Strings.Left(strAnvandarnummer & Space(10), 10) & Space(10)

                        ' Line layout: ExternNo right-padded with zeros to six characters (4711
                        ' gives 471100), 34 spaces, 47180, 35 spaces, the amount text from
                        ' GetDevisAccountSumText, 26 zeros, 12 spaces, then a description. The
                        ' other account lines differ only in account, amount and description.
                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Vardpaverkan).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblARVODE) & New String("0", 26) & Space(12) & "Patient avgifter"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        ' Each line adds to both the line count and the running balance, which
                        ' together form the trailer check.
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblARVODE

                        ' State share of the fee, negated, plus the state write-offs taken out of
                        ' the customer-loss line.
                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Avdraget_Foreskrivet).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblFK_ANDEL) & New String("0", 26) & Space(12) & "Vårdavg.staten"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblFK_ANDEL

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Forsaljning_SjukvProdukter).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblFORSALJNING) & New String("0", 26) & Space(12) & "Försäljning sjukvårdsprodukter"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblFORSALJNING

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Over_Moms_12).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblMOMS1) & New String("0", 26) & Space(12) & "Moms 12%"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblMOMS1

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Over_Moms_25).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblMOMS2) & New String("0", 26) & Space(12) & "Moms 25%"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblMOMS2

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Occupational_Belastningskonto).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblRANTA) & New String("0", 26) & Space(12) & "Räntor"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblRANTA

                        ' Carries write-offs net of the state portion, which is booked on the
                        ' care-fee line instead.
                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Cash_Rabatt_Bank).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblAVSKRIVNINGAR) & New String("0", 26) & Space(12) & "Avskrivningar Kundförluster"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblAVSKRIVNINGAR

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Patient_Fakturering).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblFINAVG) & New String("0", 26) & Space(12) & "Faktura avgifter"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblFINAVG

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Landstingets_Centrala_Intaktskonto).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblCENTRINBET) & New String("0", 26) & Space(12) & "Klinikens centrala intäktskonto"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblCENTRINBET

                        ' Holds postgiro and bankgiro payments together, since both are summed
                        ' into one total below.
                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Opus_Postgiro).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblPOSTGIROINBET) & New String("0", 26) & Space(12) & "Opus postgiro"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblPOSTGIROINBET

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Eurocard_visa).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblKORTINBET) & New String("0", 26) & Space(12) & "Betalkort"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblKORTINBET

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Kassa_Klinikens_Centrala_Intaktskonto).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblKONTOINBET) & New String("0", 26) & Space(12) & "Kassa Klinikens centrala intäktskont"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblKONTOINBET

                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Patient_Inbetalningar).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblUTESTAENDE) & New String("0", 26) & Space(12) & "Fordringar patienter"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblUTESTAENDE

                        ' Carries what the state still owes on its share: share, minus payments
                        ' received, minus write-offs.
                        strText = strRadStart & Strings.Left(AccountCollection(EconomiAccountInternNo.Avsakningar_purreavgifter).ExternNo & New String("0", 6), 6) & Space(34) & "47180" & Space(35) & GetDevisAccountSumText(dblBETALNINGFK) & New String("0", 26) & Space(12) & "Fordringar staten"
                        WINApi.CharToOemBuff(strText, strText, Len(strText))
                        strInnehall = strInnehall & vbCrLf & strText
                        sumStartAmount = sumStartAmount + 1
                        sSumma = sSumma + dblBETALNINGFK

                        ' Zeroing starts the next date block from nothing; sSumma and
                        ' sumStartAmount are kept because they span the whole file.
                        dblCENTRINBET = 0
                        dblFK_ANDEL = 0
                        dblUTESTAENDE = 0
                        dblARVODE = 0
                        dblMOMS1 = 0
                        dblMOMS2 = 0
                        dblFINAVG = 0
                        dblRANTA = 0
                        dblFORSALJNING = 0
                        dblAVSKRIVNINGAR = 0
                        dblKONTOINBET = 0
                        dblKORTINBET = 0
                        dblPOSTGIROINBET = 0
                        dblBETALNINGFK = 0

                    End If
                    ' Cleared before accumulating, so a later block only flushes when Datum
                    ' changes again or the rows run out.
                    blnNewDate = False
                    If Not strFoljeObj.EOF Then
                        dtmDate = CType(strFoljeObj.Fields.Item("Datum").Value, Date)
                        ' Fee line: the charged amount is negated and the state share added back,
                        ' leaving the patient part. A row with Arvode 300 and FK_Andel 100 adds
                        ' -200.
                        dblARVODE = dblARVODE + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Arvode").Value) * -1 'Avgift
                        dblARVODE = dblARVODE + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("FK_Andel").Value) 'Avgift
                        ' Same row: FK_Andel 100 adds -100 here, offset by any state write-off.
                        dblFK_ANDEL = dblFK_ANDEL + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("FK_Andel").Value) * -1 'Vårdaavgift
                        dblFK_ANDEL = dblFK_ANDEL + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("AvskrivningarFK").Value) 'Vårdaavgift
                        ' Income fields are negated so that they offset the positive payment and
                        ' receivable lines in the zero-sum check.
                        dblFORSALJNING = dblFORSALJNING + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Forsaljning").Value) * -1 'Försäljn
                        dblMOMS1 = dblMOMS1 + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Moms1").Value) * -1 'Moms1
                        dblMOMS2 = dblMOMS2 + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Moms2").Value) * -1 'Moms2
                        dblRANTA = dblRANTA + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Ranta").Value) * -1 'Ränta Kund
                        ' Only the non-state part of write-offs; for Avskrivningar 50 and
                        ' AvskrivningarFK 20 this adds 30.
                        dblAVSKRIVNINGAR = dblAVSKRIVNINGAR + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Avskrivningar").Value) - DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("AvskrivningarFK").Value) 'Kundförluster
                        dblFINAVG = dblFINAVG + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("FinAvg").Value) * -1 'Finansiell avg
                        dblCENTRINBET = dblCENTRINBET + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("CentrInbet").Value)  'Centralen inbet
                        dblPOSTGIROINBET = dblPOSTGIROINBET + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("PostGiroInbet").Value) + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("BankGiroInbet").Value) 'PostGiroinbet
                        dblKORTINBET = dblKORTINBET + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("KortInbet").Value) 'Kväv/kortInbet
                        dblKONTOINBET = dblKONTOINBET + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("KontInbet").Value) 'Kassa DBkonto
                        dblUTESTAENDE = dblUTESTAENDE + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("Utestaende").Value) 'Fordr. pat
                        ' With FK_Andel 100, BetalningFK 60 and AvskrivningarFK 0 this adds 40,
                        ' the state share still unpaid.
                        dblBETALNINGFK = dblBETALNINGFK + DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("FK_Andel").Value) - DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("BetalningFK").Value) - DataKonv.IkkeNullTall(strFoljeObj.Fields.Item("AvskrivningarFK").Value) 'FinsLån
                        strFoljeObj.MoveNext()
                        ' Reaching the end forces one more pass so the last block is flushed.
                        If strFoljeObj.EOF Then blnNewDate = True
                    End If
                    'block
                    intVersion += 1

                End If
            Loop
            ' ************************************************
            '                   LADA AVSLUTNING
            ' ************************************************

            'Avstämningsraden i Verifikationsfilen
            If sSumma >= 1 Or sSumma <= -1 Then
                ' Any net total of 1 or more in either direction rejects the whole file: 0.40
                ' passes, -1.00 fails. Nothing is exported then.
                CreateDevis = 0
                strFoljeObj.Close()
                strFoljeObj = Nothing
                AccountCollection = Nothing
                UserMessage.ShowError(Me, "Slutsummeringen på filen blir inte 0.")
                Return CreateDevis
            Else
                ' Reached only with a balance strictly between -1 and 1. The total is zeroed, so
                ' the trailer's 18-character amount field is all zeros.
                sSumma = 0
                ' Trailer: 50, the line count zero-padded to ten digits (28 gives 0000000028), 30
                ' zeros, the amount field, 112 zeros and 78 spaces.
                strText = "50" & Strings.Right(New String("0", 10) & sumStartAmount, 10) & New String("0", 30) & Strings.Right(New String("0", 18) & sSumma, 18) & New String("0", 112) & New String(" ", 78)
                WINApi.CharToOemBuff(strText, strText, Len(strText))
                strInnehall = strInnehall & vbCrLf & strText & vbCrLf
            End If
        End If
        strFoljeObj.Close()
        strFoljeObj = Nothing
        AccountCollection = Nothing
        ' Hands the transfer ID and the whole built text to PerformExport; its result, read as a
        ' Boolean, decides the return value.
        sObject = BusinessLogic.Facade.Economy.Brilato.PerformExport(overforingsID, strInnehall)
        If sObject Then
            CreateDevis = 1
        Else
            CreateDevis = 0
        End If
        ' Keeps the normal path from falling into the handler below.
        Exit Function

' Errors raised after the handlers were set land here, and the function then returns its default
' 0.
ErrorHandler:
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' State is a bit mask, so the open flag is tested with And before closing the recordset.
        If Not strFoljeObj Is Nothing AndAlso (strFoljeObj.State And ObjectStateEnum.adStateOpen) <> 0 Then strFoljeObj.Close()
        ' Every error except number 32755 is shown through ErrMod.VisErr, tagged with the form and
        ' method name.
        If Err.Number <> 32755 Then ErrMod.VisErr("frmOmsetn, CreateDevis")
    End Function

End Class
