' Builds the seller identification text printed on invoices and mini receipts, and creates OCR
' payment reference numbers with a length digit and a Luhn check digit, saving a shortened form on
' the customer the first time. It also writes fixed-width TA/TG treatment lines to the shared
' fileWriterSE writer, and checks a result file's record counts before offering a retry. The rest
' checks invoice batches against the export status configured per organisation or per business,
' fetched through the main web service. The text builders read the global objNet and WkrPrint
' state, so those must be filled before printing.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports OPUS.Data

Imports ActiveReports
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win.UltraWinGrid
Imports ADODB
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility


Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Structs
Imports OPUS.BusinessLogic.Enums

Imports OPUS.UI.General

Partial Public Module modFaktura



    '    **
    '    **************** Kapitel Utskrift faktura *****************************************
    '    **

    Private Function GetFSkattesedelText() As String
        Dim strText As String

        GetFSkattesedelText = ""
        strText = ""
        ' When objNet.Utg1 is 4, a fixed identification text is returned and no organisation data
        ' is read.
        If objNet.Utg1 = 4 Then
            strText = "Exempelbolaget Filial"
            strText &= ", Org.nr: 555555-0000"
            strText &= ", Momsreg nr SE555555000001"
            strText &= ", Godkänd för F-skatt"
            GetFSkattesedelText = strText
        ElseIf OPUS.Global.OpusGlobal.Instance.App.MinorType = OPUS.Main.MinorApplicationType.Business Then
            strText = CType(OPUS.Global.OpusGlobal.Instance.ActiveEnterprise, OPUS.Data.Main.MainActor).DisplayedName
            If CType(OPUS.Global.OpusGlobal.Instance.ActiveEnterprise, OPUS.Data.Main.Actor).City <> "" Then
                ' Each part gets a ", " separator only if text already precedes it, so missing
                ' parts leave no stray commas. For example, an empty name with seat X and org
                ' number 1 gives "Säte: X, Org.nr: 1".
                If strText <> "" Then
                    strText = strText & ", Säte: " & CType(OPUS.Global.OpusGlobal.Instance.ActiveEnterprise, OPUS.Data.Main.Actor).City
                Else
                    strText = "Säte: " & CType(OPUS.Global.OpusGlobal.Instance.ActiveEnterprise, OPUS.Data.Main.Actor).City
                End If
            End If
            If CType(OPUS.Global.OpusGlobal.Instance.ActiveEnterprise, OPUS.Data.Main.MainActor).OrgNo <> "" Then
                If strText <> "" Then
                    strText = strText & ", Org.nr: " & CType(OPUS.Global.OpusGlobal.Instance.ActiveEnterprise, OPUS.Data.Main.MainActor).OrgNo
                Else
                    strText = "Org.nr: " & CType(OPUS.Global.OpusGlobal.Instance.ActiveEnterprise, OPUS.Data.Main.MainActor).OrgNo
                End If
            End If
            If strText <> "" Then
                strText = strText & ", Godkänd för F-skatt"
            Else
                strText = "Godkänd för F-skatt"
            End If
            GetFSkattesedelText = strText
        Else
            ' Outside the business application, the printing settings in WkrPrint supply name,
            ' seat and organisation number.
            strText = WkrPrint.OrgName
            If WkrPrint.OrgLocation <> "" Then
                If strText <> "" Then
                    strText = strText & ", Säte: " & WkrPrint.OrgLocation
                Else
                    strText = "Säte: " & WkrPrint.OrgLocation
                End If
            End If
            If WkrPrint.OrgNo <> "" Then
                If strText <> "" Then
                    strText = strText & ", Org.nr: " & WkrPrint.OrgNo
                Else
                    strText = "Org.nr: " & WkrPrint.OrgNo
                End If
            End If
            If WkrPrint.FSkattesedel Then
                If strText <> "" Then
                    strText = strText & ", Godkänd för F-skatt"
                Else
                    strText = "Godkänd för F-skatt"
                End If
            End If
            GetFSkattesedelText = strText
        End If

    End Function
    ''' <summary>
    ''' Same text as GetFSkattesedelText, except there is no business-application branch: apart from
    ''' the Utg1 = 4 case, it always uses WkrPrint.
    ''' </summary>
    Private Function GetMiniKvittoFSkattText() As String

        GetMiniKvittoFSkattText = ""

        Dim strText As String = ""
        If objNet.Utg1 = 4 Then
            strText = "Exempelbolaget Filial"
            strText &= ", Org.nr: 555555-0000"
            strText &= ", Momsreg nr SE555555000001"
            strText &= ", Godkänd för F-skatt"
        Else
            ' The parts are joined exactly as in GetFSkattesedelText, with each label preceded by
            ' ", " only when text already exists.
            strText = WkrPrint.OrgName
            If WkrPrint.OrgLocation <> "" Then
                If strText <> "" Then
                    strText = strText & ", Säte: " & WkrPrint.OrgLocation
                Else
                    strText = "Säte: " & WkrPrint.OrgLocation
                End If
            End If

            If WkrPrint.OrgNo <> "" Then
                If strText <> "" Then
                    strText = strText & ", Org.nr: " & WkrPrint.OrgNo
                Else
                    strText = "Org.nr: " & WkrPrint.OrgNo
                End If
            End If

            If WkrPrint.FSkattesedel Then
                If strText <> "" Then
                    strText = strText & ", Godkänd för F-skatt"
                Else
                    strText = "Godkänd för F-skatt"
                End If
            End If
        End If

        GetMiniKvittoFSkattText = strText

    End Function

    ''' <summary>
    ''' Reference layout is strOCRID prefix + yyMMdd + 8-digit customer number + "99", then a length
    ''' digit and a check digit. For example, empty prefix, birth date 1985-03-07 and customer
    ''' "12-34" give "850307" + "00001234" + "99". That is 16 characters, so length digit 8 is
    ''' added, then the check digit. An empty or blank customer number returns "" and nothing is
    ''' saved.
    ''' </summary>
    Private Function MakeInvoicingReferenceNumber(ByVal dtmBirthDate As Date, ByVal customerNo As String, ByVal strOCRID As String, ByVal lngActorID As Long) As String

        Const CONST_CUSTOMERNO_LENGTH As Short = 8
        'Måste ha 8 tecken för personnr

        Dim strDate As String = ""
        Dim strOKRCustomerNo As String = ""
        Dim strResult As String = ""
        'Skapa datum
        If IsDate(dtmBirthDate) And dtmBirthDate > #12:00:00 AM# Then
            strDate = dtmBirthDate.Year.ToString.Substring(2, 2) & dtmBirthDate.Month.ToString("00") & dtmBirthDate.Day.ToString("00")
        Else
            strDate = Date.Today.Year.ToString.Substring(2, 2) & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00")

        End If
        'För liten
        If strDate = "" Then
            Return ""
        End If

        If Trim(customerNo).Length = 0 Then
            Return ""
        End If

        ' Dashes are removed, then the value is left-padded with zeros and cut to its last 8
        ' characters. "12-34" becomes "00001234", and a longer number keeps only its rightmost 8
        ' digits.
        strOKRCustomerNo = "00000000" & Trim(customerNo.Replace("-", ""))
        If strOKRCustomerNo.Length > CONST_CUSTOMERNO_LENGTH Then
            strOKRCustomerNo = strOKRCustomerNo.Substring(strOKRCustomerNo.Length - CONST_CUSTOMERNO_LENGTH, CONST_CUSTOMERNO_LENGTH)
        End If

        strOCRID = strOCRID & strDate & strOKRCustomerNo & "99"
        'Räkna ut kontrollsiffran, 

        strOCRID = CalculateCheckNumber(strOCRID)

        strResult = strOCRID

        'Spara det sista fakturanumret i databasen
        Dim rsCustomerActor As New Recordset

        ' Only the first generated reference is stored: InvoicingRefNo is written only while it is
        ' still NULL. The full reference is returned to the caller either way.
        rsCustomerActor.Open("SELECT InvoicingRefNo FROM CustomerActor WHERE ActorID = " & lngActorID, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rsCustomerActor.EOF = False Then
            If IsDBNull(rsCustomerActor.Fields("InvoicingRefNo").Value) Then
                ' The stored value drops the first two characters and the trailing length and
                ' check digits. The "99" and everything between stay.
                strOCRID = strOCRID.Substring(2)
                strOCRID = strOCRID.Substring(0, strOCRID.Length - 2)
                rsCustomerActor.Fields("InvoicingRefNo").Value = strOCRID
                rsCustomerActor.Update()
            End If
        End If
        rsCustomerActor.Close()
        rsCustomerActor = Nothing

        Return strResult

    End Function

    ''' <summary>
    ''' Appends a length digit and then a Luhn (mod 10) check digit. The length digit is (length +
    ''' 2) mod 10, so it counts both added digits. For "123": length digit 5 gives "1235". From the
    ''' right, the weighted products are 5*2=10→1, 3*1=3, 2*2=4 and 1*1=1, for a total of 9. The
    ''' check digit is (10-9) mod 10 = 1, so the result is "12351", whose length 5 matches the
    ''' length digit.
    ''' </summary>
    Private Function CalculateCheckNumber(ByVal strOCR As String) As String


        'Hämta check digit
        strOCR = strOCR & CStr(((strOCR.Length + 2) Mod 10))
        Dim lLen As Integer = Len(strOCR)
        Dim lWeight As Integer = 2
        Const lOffset As Short = 0

        Dim lTotal As Integer
        Dim iProdukt As Integer
        Dim i As Integer
        ' Weights alternate 2,1,2,… starting at the rightmost character. Two-digit products are
        ' reduced to the sum of their digits.
        For i = lLen - lOffset To 1 Step -1

            iProdukt = Val(Mid(strOCR, i, 1))
            iProdukt = iProdukt * lWeight

            If Len(CStr(iProdukt)) = 2 Then
                iProdukt = Val(Mid(CStr(iProdukt), 1, 1)) + Val(Mid(CStr(iProdukt), 2, 1))
            End If


            'Byt weight
            Select Case lWeight
                Case 1
                    lWeight = 2
                Case 2
                    lWeight = 1
                Case Else
            End Select
            lTotal = lTotal + Val(CStr(iProdukt))
        Next i

        ' The outer Mod 10 turns a total that is already a multiple of 10 into check digit 0
        ' instead of 10.
        Return strOCR & CStr((10 - (lTotal Mod 10)) Mod 10)

    End Function


    ''' <summary>
    ''' Writes one fixed-width line for the current record and increments the caller's iRec counter
    ''' for each line written. Non-negative amounts give a "TA" line; negative amounts give a "TG"
    ''' line with negated minutes and a TVR number.
    ''' </summary>
    Private Sub PrintTVRLinesToFile(ByRef rs As ADODB.Recordset, ByRef strTannJaw As String, ByRef iRec As Short)
        Dim dblNoMinute As Double
        Dim strOutput As String = ""
        Dim strOcrNo As String = ""

        If rs.Fields("Belop").Value >= 0 Then

            ' For these treatment codes an empty NoOfMinute counts as 1 (or -1 for negative
            ' amounts). For all other codes it counts as 0.
            If rs.Fields("Kode").Value = 13 Or rs.Fields("Kode").Value = 16 Or rs.Fields("Kode").Value = 25 Or rs.Fields("Kode").Value = 68 Or rs.Fields("Kode").Value = 681 Or rs.Fields("Kode").Value = 682 Or rs.Fields("Kode").Value = 70 Or rs.Fields("Kode").Value = 79 Or rs.Fields("Kode").Value = 88 Or rs.Fields("Kode").Value = 93 Then
                If rs.Fields("NoOfMinute").Value = "" Then
                    dblNoMinute = 1
                Else
                    dblNoMinute = CDbl(rs.Fields("NoOfMinute").Value)
                End If
            Else
                If rs.Fields("NoOfMinute").Value = "" Then
                    dblNoMinute = 0
                Else
                    dblNoMinute = CDbl(rs.Fields("NoOfMinute").Value)
                End If
            End If
            ' Right() pads and also truncates from the left: code 13 becomes "013", code 681 stays
            ' "681". The widths are 3 for code, 8 for date, 2 for jaw, 4 for minutes, 1 for
            ' filling and 5 for each of the three amounts, plus 45 spaces, for 80 characters in
            ' all.
            strOutput = "TA" & Right("000" & rs.Fields("Kode").Value, 3) & VB6.Format(rs.Fields("JrDate").Value, "YYYYMMDD") & Right(Space(2) & strTannJaw, 2) & Right("0000" & dblNoMinute, 4) & Right(Space(1) & rs.Fields("Fylling").Value, 1) & Right("00000" & VB6.Format(rs.Fields("Belop").Value, "###0"), 5) & Right("00000" & VB6.Format(rs.Fields("FK1").Value, "###0"), 5) & Right("00000" & VB6.Format(rs.Fields("FK2").Value, "###0"), 5) & Space(45)
            ' The line is converted in place to the OEM code page before it is written.
            WINApi.CharToOemBuff(strOutput, strOutput, Len(strOutput))
            fileWriterSE.WriteLine(strOutput)
            iRec = iRec + 1

        Else

            If rs.Fields("Kode").Value = 13 Or rs.Fields("Kode").Value = 16 Or rs.Fields("Kode").Value = 25 Or rs.Fields("Kode").Value = 68 Or rs.Fields("Kode").Value = 681 Or rs.Fields("Kode").Value = 682 Or rs.Fields("Kode").Value = 70 Or rs.Fields("Kode").Value = 79 Or rs.Fields("Kode").Value = 88 Or rs.Fields("Kode").Value = 93 Then
                If rs.Fields("NoOfMinute").Value = "" Then
                    dblNoMinute = -1
                Else
                    dblNoMinute = rs.Fields("NoOfMinute").Value * -1
                End If
            Else
                If rs.Fields("NoOfMinute").Value = "" Then
                    dblNoMinute = 0
                Else
                    dblNoMinute = rs.Fields("NoOfMinute").Value * -1
                End If
            End If

            strOcrNo = IkkeNull(rs.Fields("TVRNo").Value)

            ' Negative amounts and minutes are formatted by ConvertValToZeroVal into 6- and
            ' 4-character fields. The TVR number is space-padded or cut to exactly 10 characters.
            strOutput = "TG" & Right("000" & rs.Fields("Kode").Value, 3) & VB6.Format(rs.Fields("JrDate").Value, "YYYYMMDD") & Right(Space(2) & strTannJaw, 2) & ConvertValToZeroVal(IkkeNullTall(dblNoMinute), 4, 0, True, False) & Right(Space(1) & rs.Fields("Fylling").Value, 1) & ConvertValToZeroVal(IkkeNullTall(rs.Fields("Belop").Value), 6, 0, True, False) & ConvertValToZeroVal(IkkeNullTall(rs.Fields("FK1").Value), 6, 0, True, False) & ConvertValToZeroVal(IkkeNullTall(rs.Fields("FK2").Value), 6, 0, True, False) & Left(strOcrNo & Space(10), 10) & Space(31)
            WINApi.CharToOemBuff(strOutput, strOutput, Len(strOutput))
            fileWriterSE.WriteLine(strOutput)
            iRec = iRec + 1

        End If

    End Sub

    ''' <summary>
    ''' Reads the file on channel 1 and counts record types. It expects exactly one %E01 and one
    ''' %E02, and as many %E20 as %E22. Each %E22 carries, in columns 5–18, the number of plain
    ''' lines since the previous %E22. Returns 1 when the file passes, 3 when it fails and the user
    ''' wants to retry at once, and 2 when the user declines.
    ''' </summary>
    Private Function PlombenOK(ByRef strPath As String) As Short

        Dim trans As Short
        Dim transaction As String = ""
        Dim fel As Short
        Dim i As Short
        Dim test3 As Short

        Dim transEndstart As Integer
        Dim end2, allOK, nrVal As Boolean

        FileOpen(1, strPath, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
        Do While Not end2 And Not EOF(1)
            'Ta emot nästa transaktionsrad
            transaction = LineInput(1)
            'Ta reda på typen av rad
            Select Case Left(transaction, 4)
                Case "%E01"
                    trans = trans + 1
                Case "%E20"
                    fel = fel + 1
                Case "%E22"
                    ' A count mismatch stops reading immediately and sets nrVal. This by itself
                    ' only leads to a warning and does not change the return value.
                    If Val(Mid(transaction, 5, 14)) <> transEndstart Then
                        end2 = True
                        nrVal = True
                    End If
                    transEndstart = 0
                    i = i + 1
                Case "%E02"
                    test3 = test3 + 1
                Case Else
                    ' Plain lines accumulate until the next %E22 resets the counter. Any count
                    ' left at the end means lines follow the last %E22.
                    transEndstart = transEndstart + 1
            End Select
        Loop
        FileClose(1)
        If trans <> 1 Then
            ' Despite its name, allOK = True marks a failed check and triggers the retry question
            ' below.
            allOK = True
        End If
        If fel <> i Then
            allOK = True
        End If
        If Not allOK And nrVal Then
            UserMessage.ShowWarning("Antal rader i filen verkar inte stämma överrens" & vbCrLf & "med det verkliga antalet rader")
        End If
        If test3 <> 1 Then
            allOK = True
        End If
        If Not allOK And Not nrVal Then
            If transEndstart <> 0 Then
                allOK = True
                UserMessage.ShowWarning("Extra rader har kommit in i filen efter slutet på filen.")
            End If
        End If

        If allOK Then
            If UserMessage.ShowWarningQuestion("Filen kunde inte skapas!" + vbCrLf + vbCrLf + "Detta kan bero på för mycket trafik till databasen." + vbCrLf + "Försök att skapa en ny fil lite senare." + vbCrLf + vbCrLf + "Vill du försöka att skapa en ny fil direkt?") = DialogResult.Yes Then
                PlombenOK = 3
            Else
                PlombenOK = 2
            End If
        Else
            PlombenOK = 1
        End If

    End Function

    ''' <summary>
    ''' Stops at the first invoice that breaks a rule, shows one message and returns True. The rules
    ''' are: no status setting exists (-2), the invoice status is below the configured export
    ''' status, or the invoice is already exported. An empty list returns False.
    ''' </summary>
    Public Function ContainsIllegalStatus(ByVal invoices As List(Of InvoiceData)) As Boolean

        Dim exportInvoiceStatus As InvoiceStatusEnum
        For Each invoice As InvoiceData In invoices
            exportInvoiceStatus = GetStatusSettingFor(invoice.rid)
            If exportInvoiceStatus = -2 Then
                If GlbExportInvoicePerOrganisationLicense Then
                    UserMessage.ShowInformation(ProjectResources.Information_SetExportStatusOrganisation)
                Else
                    UserMessage.ShowInformation(ProjectResources.strShowInformationSetStatusSetting)
                End If
                Return True
            End If
            ' A configured FinalExportInvoice status does not require invoices to reach it first.
            If (invoice.status < exportInvoiceStatus) AndAlso (Not exportInvoiceStatus = InvoiceStatusEnum.FinalExportInvoice) Then
                UserMessage.ShowInformation(ProjectResources.strShowInformationSmallerStatusSetting)
                Return True
            End If
            If invoice.status = InvoiceStatusEnum.ExportInvoice Then
                UserMessage.ShowInformation(ProjectResources.strShowInformationExportedInvoices)
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' The organisation licence takes precedence over the business licence. With neither licence,
    ''' -2 is returned, which ContainsIllegalStatus treats as a missing setting.
    ''' </summary>
    Private Function GetStatusSettingFor(ByVal blid As Integer) As InvoiceStatusEnum

        If GlbExportInvoicePerOrganisationLicense Then
            Return GetStatusSettingForOrganisation(blid)
        ElseIf GlbExportInvoicePerBusinessLicense Then
            Return GetStatusSettingForBusiness(blid)
        Else
            Return CType(-2, InvoiceStatusEnum)
        End If

    End Function

    ''' <summary>
    ''' Finds the business of the clinic id through the web service and uses the ActorId of the
    ''' first row to load it. The enterprise that business belongs to supplies the export status. A
    ''' Nothing dataset yields -2.
    ''' </summary>
    Private Function GetStatusSettingForOrganisation(ByVal blid As Integer) As InvoiceStatusEnum
        Dim orgid As Integer
        Dim bustable As DataSet = OPUS.Global.OpusGlobal.Instance.MainWebService.GetBusinessByClinicId(blid)
        If bustable Is Nothing Then
            Return CType(-2, InvoiceStatusEnum)
        End If
        orgid = CType(New OPUS.Global.BusinessHandler(CType(bustable.Tables(0).Rows(0).Item("ActorId").ToString, Integer)).Data, OPUS.Data.Main.BusinessBase).Enterprise_ID
        Return CType(New OPUS.Global.EnterpriseHandler(orgid).Data, OPUS.Data.Main.EnterpriseBase).ExportInvoiceStatus

    End Function

    ''' <summary>
    ''' Like the organisation variant, but reads ExportInvoiceStatus directly from the business.
    ''' </summary>
    Private Function GetStatusSettingForBusiness(ByVal blid As Integer) As InvoiceStatusEnum
        Dim bustable As DataSet = OPUS.Global.OpusGlobal.Instance.MainWebService.GetBusinessByClinicId(blid)
        If bustable Is Nothing Then
            Return CType(-2, InvoiceStatusEnum)
        End If
        Return CType(CType(New OPUS.Global.BusinessHandler(CType(bustable.Tables(0).Rows(0).Item("ActorId").ToString, Integer)), OPUS.Global.BusinessHandlerBase).Data, OPUS.Data.Main.BusinessBase).ExportInvoiceStatus

    End Function

    ''' <summary>
    ''' Returns the shared status when every invoice has the same one. Mixed statuses return
    ''' Invoice. An empty list returns the enum's zero value.
    ''' </summary>
    Public Function GetBatchStatusFrom(ByVal invoices As List(Of InvoiceData)) As InvoiceStatusEnum

        Dim status As InvoiceStatusEnum
        For Each invoice As InvoiceData In invoices
            status = invoice.status
            Exit For
        Next
        For Each invoice As InvoiceData In invoices
            If invoice.status <> status Then
                Return InvoiceStatusEnum.Invoice
            End If
        Next
        Return status

    End Function

    ''' <summary>
    ''' Keeps the list order and any duplicate ids.
    ''' </summary>
    Public Function GetInvoiceIdsFrom(ByVal invoices As List(Of InvoiceData)) As List(Of Integer)
        Dim invoiceIds As New List(Of Integer)
        For Each invoice As InvoiceData In invoices
            invoiceIds.Add(invoice.invoiceId)
        Next
        Return invoiceIds
    End Function

End Module
