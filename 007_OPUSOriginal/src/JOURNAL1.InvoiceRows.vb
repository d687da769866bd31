Option Strict Off
Option Explicit On
' JOURNAL1's invoice-row members that its pieces call.
Partial Public Module JOURNAL1

    ''' <summary>
    ''' The journal codes DeletePartialInvoice treats apart on a part invoice: an external settlement row (which owns
    ''' its own Betaling row) and an advance payment. No other code gives them a number: the next free codes after
    ''' the payment rows (2000-2700; 2600 is the rounding row).
    ''' </summary>
    Public Const EKSTERN_AVREGNING As Short = 2800 ' new
    Public Const FORSKUDDSBETALING As Short = 2900 ' new

    ''' <summary>
    ''' The membership fee's main and three additional tariff codes (Journal.RevInfridd sums them with code 3200, the
    ''' fee, when a paid invoice is reopened). No other code gives them a number: the codes following 3200.
    ''' </summary>
    Public Const PUB_HTARIF As Short = 3201 ' new
    Public Const PUB_TTARIF_1 As Short = 3202 ' new
    Public Const PUB_TTARIF_2 As Short = 3203 ' new
    Public Const PUB_TTARIF_3 As Short = 3204 ' new

    ''' <summary>
    ''' The codes whose rows carry materials (MaterialItem rows by DentalRecord_ID): the list JOURNAL1 keeps
    ''' (_materialCodes), which nothing read.
    ''' </summary>
    Public Function IsCodeWithMaterial(ByVal kode As Integer) As Boolean
        Return _materialCodes.Contains(kode)
    End Function

    ''' <summary>
    ''' Journal.Fakturert of a voided row (SetMakulerat): the bit set, so the row is never picked for an invoice.
    ''' </summary>
    Public Enum enumFakturert
        Dont_Invoice = 1
    End Enum

    ''' <summary>
    ''' The ClaimType of a claim reversed at FK: 022's SeClaimMessageType.Reversed under the name RollBackTVR uses (the
    ''' reversal message it sends is of the kind ReverseClaim, which the claim list shows as "återföring").
    ''' </summary>
    Public Enum enumFKGroupStatus
        ReverseClaimingCode = OPUS.Main.SeClaimMessageType.Reversed
    End Enum

    ''' <summary>
    ''' ReverseInvoice (Finland): the insurer-patient's (SIO) invoice has a payment on it (a payment row, codes
    ''' 2000-2300, of the invoice), so its correction is paid and the invoice is not reversed.
    ''' </summary>
    Public Function HasPatientPaidSioCorrection(ByVal PID As Integer, ByVal FaktID As Integer) As Boolean
        Return InvoiceRowsSum("COUNT(*)", "Kode BETWEEN 2000 AND 2300", PID, FaktID) > 0
    End Function

    ''' <summary>
    ''' ReverseInvoice: the interest charged on the invoice (its rows of code 2500, as modFaktura charges it) is taken
    ''' off (the rows deleted) and its sum returned, so the main invoice's rest takes it back.
    ''' </summary>
    Public Function FinnOgResetRenter(ByVal FaktID As Integer, ByVal PID As Integer, ByVal form As UI.General.frmBase) As Double
        FinnOgResetRenter = InvoiceRowsSum("SUM(Hon)", "Kode = 2500", PID, FaktID)
        If FinnOgResetRenter <> 0 Then InvoiceRowsCommand("DELETE FROM Journal WHERE Kode = 2500 AND PID = ? AND FaktID = ?", PID, FaktID).Execute()
    End Function

    ''' <summary>ReverseInvoice: the sum of the payments (codes 2000-2300) on the invoice.</summary>
    Public Function SumPayments(ByVal FaktID As Integer, ByVal PID As Integer) As Double
        Return InvoiceRowsSum("SUM(Hon)", "Kode BETWEEN 2000 AND 2300", PID, FaktID)
    End Function

    ''' <summary>
    ''' ReverseInvoice of a subscription invoice: the subscription (Abonnement of the invoice's rows) loses the invoice
    ''' date the reversed invoice set: its forward date (FaktDato2) when update is True, its change date (FaktDato3)
    ''' otherwise.
    ''' </summary>
    Public Sub AboDato(ByVal FaktID As Integer, ByVal PID As Integer, ByVal update As Boolean)
        InvoiceRowsCommand("UPDATE Abonnement SET " & If(update, "FaktDato2", "FaktDato3") & " = NULL WHERE AbID IN (SELECT AID FROM Journal WHERE PID = ? AND FaktID = ?)", PID, FaktID).Execute()
    End Sub

    Private Function InvoiceRowsSum(ByVal aggregate As String, ByVal condition As String, ByVal PID As Integer, ByVal FaktID As Integer) As Double
        Dim rs As ADODB.Recordset = InvoiceRowsCommand("SELECT " & aggregate & " FROM Journal WHERE " & condition & " AND PID = ? AND FaktID = ?", PID, FaktID).Execute()
        InvoiceRowsSum = DataKonv.IkkeNullTall(rs.Fields(0).Value)
        rs.Close()
    End Function

    Private Function InvoiceRowsCommand(ByVal sql As String, ByVal PID As Integer, ByVal FaktID As Integer) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = sql
        cmd.Parameters.Append(cmd.CreateParameter("PID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , PID))
        cmd.Parameters.Append(cmd.CreateParameter("FaktID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , FaktID))
        Return cmd
    End Function

End Module

''' <summary>
''' The resource names JOURNAL1.SetMakulerat reads (LoadResString): the text a voided row's text starts with.
''' ProjectResources holds it with its name as its value.
''' </summary>
Friend NotInheritable Class OpusResources
    Public Const Salary16 As String = "Salary16"
End Class
