' Prints collected invoices in two ways. The SV3 routine gathers treatment ids from journal rows
' that share a TVRID with the invoice's own rows. It looks up each treatment's form through the
' dental web service and prints each distinct form once through modFinsk.PrintSv3Reports. The
' SV132 routine reads issuer ids and payment data for the invoice, builds a reference number and
' splits it into groups of five digits. It then fills an rptFSamling report from WkrPrint and the
' active employee and enterprise, and prints it. Both routines read through the shared AdoCon
' connection.
Option Strict Off
Option Explicit On

Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Data
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports Microsoft.VisualBasic.Compatibility

Imports System.Data.SqlClient

Partial Public Module modFaktura





    Private Sub PrintFGatheredInvoices_SV3(ByVal lngFaktID As Integer, Optional ByRef printInSwedish As Boolean = False)
        Dim rsSamling As ADODB.Recordset = New ADODB.Recordset
        Dim dsTreat As DataSet
        Dim treatmentIds As New System.Collections.Generic.List(Of Tuple(Of Integer, Integer?, Integer?))
        Dim formIds As New System.Collections.Generic.List(Of Tuple(Of Integer, Integer?, Integer?))
        Dim betID As Integer?
        Dim fakID As Integer?

        ' Selects billed treatment rows that have a nonzero FKHon and TakstIDText, from every
        ' TVRID that occurs among this invoice's non-22000 rows. Rows on those TVRIDs can carry
        ' another FaktId or BetId, so those ids are kept for each row.
        Dim SQL As String = " SELECT Sv3TreatmentId, FaktId, BetId FROM Journal "
        SQL &= " WHERE TakstIDText Is Not NULL And Sv3TreatmentId Is Not NULL And FKHon Is Not NULL And FKHon <> 0 "
        SQL &= " AND TVRID IN (SELECT DISTINCT TVRID FROM Journal WHERE FaktId = " & lngFaktID & " AND Kode <> 22000); "
        rsSamling.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        While Not rsSamling.EOF
            ' A DBNull FaktId or BetId becomes Nothing, so the tuple holds an empty Integer?
            ' instead of failing the conversion.
            fakID = CType(If(IsDBNull(rsSamling.Fields("FaktId").Value), Nothing, rsSamling.Fields("FaktId").Value), Integer?)
            betID = CType(If(IsDBNull(rsSamling.Fields("BetId").Value), Nothing, rsSamling.Fields("BetId").Value), Integer?)

            treatmentIds.Add(New Tuple(Of Integer, Integer?, Integer?)(CType(rsSamling.Fields("Sv3TreatmentId").Value, Integer), fakID, betID))
            rsSamling.MoveNext()
        End While
        rsSamling.Close()

        For Each t In treatmentIds
            dsTreat = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetSv3TreatmentFiById(t.Item1, 0)

            ' Treatments for which the service returns no row are skipped, and only the first
            ' row's form id is used.
            If (dsTreat.Tables(0).Rows.Count >= 1) Then
                Dim formId As Integer = CType(dsTreat.Tables(0).Rows(0).Item("FiSv3Form_ID"), Integer)

                Dim newT As New Tuple(Of Integer, Integer?, Integer?)(formId, t.Item2, t.Item3)
                ' Tuple equality compares items by value. Treatments 5 and 6 that both map to form
                ' 12 with FaktId 100 and no BetId therefore give a single entry (12, 100,
                ' Nothing).
                If Not formIds.Contains(newT) Then
                    formIds.Add(newT)
                End If
            End If
        Next


        For Each f In formIds
            ' Each distinct form is printed once, with its own invoice and payment ids.
            modFinsk.PrintSv3Reports(f.Item1, printInSwedish, f.Item2, f.Item3)
        Next
    End Sub

    Private Sub PrintFGatheredInvoices_SV132(ByVal lngFaktID As Integer, Optional ByRef bSwedish As Boolean = False)
        Dim rptFSum As New rptFSamling
        Dim rsSamling As ADODB.Recordset
        Dim lngWid As Integer
        Dim lngCid As Integer
        Dim str1 As String
        Dim lngPos As Integer
        Dim strT As String = String.Empty
        Dim strFI As String = String.Empty
        Dim lngFaktNr As Integer
        Dim strKID As String
        Dim strOCR As String
        Dim curAmount As Double
        Dim datDue As Date

        On Error GoTo PrintFGatheredInvoices_Error

        rsSamling = Nothing

        With rptFSum
            rsSamling = New ADODB.Recordset
            ' A Kode 22000 row for this invoice supplies the invoice number (BID) and RID. Without
            ' one, pubWID and pubCID decide which worker's data is printed.
            rsSamling.Open("SELECT BID, RID FROM Journal WHERE Kode = 22000 AND faktid = " & lngFaktID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsSamling.EOF Then
                lngFaktNr = DataKonv.IkkeNullTall(rsSamling.Fields("BID").Value)
                lngCid = DataKonv.IkkeNullTall(rsSamling.Fields("RID").Value)
            Else
                lngWid = pubWID
                lngCid = pubCID
            End If
            rsSamling.Close()
            rsSamling = Nothing

            rsSamling = New ADODB.Recordset
            ' The payment row overrides the number from BID. If no row exists, the number is 0 and
            ' strKID and strOCR stay Nothing, which the KID padding and OCR test below treat as
            ' empty.
            rsSamling.Open("SELECT No, NoX, OCR, Bel, Forfall FROM Betaling Where ID = " & lngFaktID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsSamling.EOF Then
                lngFaktNr = DataKonv.IkkeNullTall(rsSamling.Fields("No").Value)
                strKID = DataKonv.IkkeNull(rsSamling.Fields("NoX").Value)
                strOCR = DataKonv.IkkeNull(rsSamling.Fields("OCR").Value)
                curAmount = DataKonv.IkkeNullTall(rsSamling.Fields("Bel").Value)
                datDue = DataKonv.IkkeNullDato(rsSamling.Fields("Forfall").Value)
            Else
                lngFaktNr = 0
            End If
            rsSamling.Close()
            rsSamling = Nothing

            ' Loads the worker data that the CompName, address, IBAN and BIC reads below depend
            ' on.
            WkrPrint.IniWorker(lngWid, lngCid)

            .lblAccounterHead.Text = WkrPrint.CompName
            .lblAddress.Text = WkrPrint.Adr1
            If .lblAddress.Text <> "" And WkrPrint.Adr2 <> "" Then .lblAddress.Text = .lblAddress.Text & ", " & WkrPrint.Adr2
            If WkrPrint.PostNo <> "" Or WkrPrint.PostAdr <> "" Then .lblAddress.Text = .lblAddress.Text & ", " & WkrPrint.PostNo & " " & WkrPrint.PostAdr
            .lblAccountMadeOf.Text = OPUS.Global.OpusGlobal.Instance.ActiveEmployee.DisplayedName & _
                                    ", " & OPUS.Global.OpusGlobal.Instance.ActiveEmployee.PhoneWork

            ' Pads the KID to at least two characters: an empty KID gives "00", and "7" gives
            ' "07".
            Select Case Len(strKID)
                Case 0 : strKID = "00"
                Case 1 : strKID = "0" & strKID
            End Select

            strFI = String.Empty
            strT = String.Empty

            ' A stored OCR is printed as it is. Otherwise MakeFIOCR is given the invoice number,
            ' KID, OCR, IBAN, amount and due date, and strFI is read afterwards as the reference.
            If (Not String.IsNullOrWhiteSpace(strOCR)) Then
                strFI = strOCR
            Else
                MakeFIOCR(strFI, strT, lngFaktNr.ToString, strKID, strOCR, WkrPrint.IBAN, curAmount, datDue)
            End If

            str1 = VB6.Format(strFI, "####################")
            ' lngPos starts at the first of the last five characters, so the groups are cut from
            ' the right.
            lngPos = Len(str1) - 4
            strFI = ""

            ' Each pass puts a five-character block in front of the result. For "123456789012",
            ' lngPos 8 gives "89012", lngPos 3 gives "34567 89012", and then -2 ends the loop.
            Do While lngPos >= 1
                If strFI = "" Then
                    strFI = Mid(str1, lngPos, 5)
                Else : strFI = Mid(str1, lngPos, 5) & " " & strFI
                End If
                lngPos = lngPos - 5
            Loop

            ' Mid with lngPos + 4 picks up the leading characters that are left, so "12" at -2
            ' gives "12 34567 89012". At -4 none are left.
            If lngPos > -4 Then
                If strFI = "" Then
                    strFI = Mid(str1, 1, lngPos + 4)
                Else : strFI = Mid(str1, 1, lngPos + 4) & " " & strFI
                End If
            End If
            .lblReferenceNr.Text = strFI
            .lblBank.Text = WkrPrint.IBAN
            .lblBicCode.Text = WkrPrint.BIC
            .lblDateSign.Text = VB6.Format(Today, GLBDateFormat)

            'koden i høgre hjørnet på kassasamlingselger
            If OPUS.Global.OpusGlobal.Instance.ActiveEnterprise.OrgNo.Length > 1 Then
                .lblCodeHead.Text = OPUS.Global.OpusGlobal.Instance.ActiveEnterprise.OrgNo
            Else
                .lblCodeHead.Text = objWkr.ProviderID
            End If

            ' Both values are set on the report before PrintReport runs.
            .bSwedish = bSwedish
            .lngFaktID = lngFaktID

            PrintUI.PrintReport(rptFSum, PrintType.rptFKassasamling)
        End With
        rptFSum = Nothing

        Exit Sub

' Any error shows its number and description with the routine name. The report is then released
' and nothing is raised further.
PrintFGatheredInvoices_Error:
        UserMessage.ShowError(Err.Number & " " & Err.Description & _
                          " modFaktura: PrintFGatheredInvoices")

        rptFSum = Nothing
    End Sub
End Module
