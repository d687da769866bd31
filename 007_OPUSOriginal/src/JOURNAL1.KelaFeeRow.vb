' Reverses part of a billed fee row on an invoice by adding an offsetting journal row.
' BackEKelaFeeRow reads the source row and its invoice number. It asks the user how many units to
' reverse, capped by GetMaximumNumberOfAllowedReversals. It then writes a row with negated counts
' and amounts and calls UpdateInvoiceAmount to lower the invoice's remaining balance. The new row
' must be saved before the balance update, and both use the same invoice id.
Imports Rallavik.ERecept
Imports OPUS.UI.General
Imports OPUS.Global
Imports System.Globalization
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module JOURNAL1
#Region "BackEKelaInvoiceFeeRow"
    ''' <summary>
    ''' Returns True only after the reversal row is saved and the invoice updated. It returns False,
    ''' writing nothing, when the source row is itself negative, the input is not an integer, or the
    ''' count is out of range.
    ''' </summary>
    Public Function BackEKelaFeeRow(invoiceJournalRowId As Integer) As Boolean
        Dim invoicesJournal = "SELECT Journal.*, Betaling.No FROM Journal "
        invoicesJournal += "INNER Join "
        invoicesJournal += "Betaling ON Journal.FaktID = Betaling.ID "
        invoicesJournal += "WHERE Journal.ID = " & invoiceJournalRowId
        Dim lJournal As New ADODB.Recordset
        lJournal.Open(invoicesJournal, AdoCon)

        ' A negative fee marks the row as a reversal already, so reversing it again is refused.
        If CDbl(lJournal.Fields("Hon").Value) < 0 Then
            UserMessage.ShowWarning(ProjectResources.Warning_NumberOfReturs)
            lJournal.Close()
            Return False
        End If

        Dim lPricePerPiece As Double = 0
        Dim maxNumberOfReversals = GetMaximumNumberOfAllowedReversals(CInt(lJournal.Fields("FaktID").Value))

        Dim lUserNumberOfBacks As Integer
        ' Input that is not an integer, including a cancelled box, ends the method without a
        ' warning.
        If Not Integer.TryParse(InputBox(ProjectResources.Question_NumberOfEKelaToReturn + String.Format(" (max {0})", maxNumberOfReversals)), lUserNumberOfBacks) Then
            lJournal.Close()
            Return False
        End If

        ' The count must be between 1 and the remaining allowance, e.g. 1 to 3 when the maximum is
        ' 3.
        If lUserNumberOfBacks < 1 OrElse lUserNumberOfBacks > maxNumberOfReversals Then
            UserMessage.ShowWarning(ProjectResources.Warning_NumberOfReturs)
            lJournal.Close()
            Return False
        End If

        Dim lBackTransaction As Object = New ADODB.Recordset
        With lBackTransaction
            ' The WHERE 0 = 1 filter returns no rows but gives an updatable keyset recordset with
            ' the Journal schema, which AddNew needs.
            .Open("SELECT * FROM Journal WHERE 0 = 1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            .AddNew()
            .Fields("BID").Value = lJournal.Fields("BID").Value
            .Fields("PID").Value = lJournal.Fields("PID").Value
            .Fields("RID").Value = lJournal.Fields("RID").Value
            .Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID.ToString
            ' The source row's code is kept in OrgKode, while the new row is tagged 2501 so it
            ' counts in the reversal total.
            .Fields("OrgKode").Value = IkkeNullTall(lJournal.Fields("Kode").Value)
            .Fields("CodeY").Value = lJournal.Fields("CodeY").Value
            .Fields("Kode").Value = 2501S
            ' The count is stored as negative, e.g. reversing 2 units writes -2, which lowers
            ' later sums of CodeX.
            .Fields("CodeX").Value = lUserNumberOfBacks * -1
            .Fields("TakstID").Value = lJournal.Fields("TakstID").Value
            .Fields("TakstIDText").Value = lJournal.Fields("TakstIDText").Value
            .Fields("TakstIDRef").Value = lJournal.Fields("TakstIDRef").Value

            ' The amount is the per-piece price times the reversed count. It is used both in the
            ' row text and in the invoice update.
            Dim lAmount = lPricePerPiece * lUserNumberOfBacks
            .Fields("Tekst").Value = ProjectResources.str355 & ": " & VB6.Format(lJournal.Fields("Dato").Value, "Short date") & " " & String.Format(ProjectResources.EKelaInvoiceFeeJournalText, lUserNumberOfBacks, lAmount) & " från faktura nummer " & lJournal.Fields("No").Value
            .Fields("Tann").Value = lJournal.Fields("Tann").Value
            .Fields("FL1").Value = lJournal.Fields("FL1").Value
            .Fields("FL2").Value = lJournal.Fields("FL2").Value
            .Fields("FL3").Value = lJournal.Fields("FL3").Value
            .Fields("FL4").Value = lJournal.Fields("FL4").Value
            .Fields("FL5").Value = lJournal.Fields("FL5").Value
            .Fields("Jaw").Value = lJournal.Fields("Jaw").Value
            .Fields("Debitering").Value = lJournal.Fields("Debitering").Value
            .Fields("Fakturert").Value = True
            .Fields("Status").Value = lJournal.Fields("Status").Value
            ' The fee is stored negated so the row offsets the original.
            .Fields("Hon").Value = -1 * lAmount

            .Fields("Garanti").Value = lJournal.Fields("Garanti").Value
            .Fields("Fordeling").Value = lJournal.Fields("Fordeling").Value
            .Fields("InsuranceSystem").Value = lJournal.Fields("InsuranceSystem").Value

            Dim lInvoiceId As Integer = CInt(lJournal.Fields("FaktID").Value)
            .Fields("FaktID").Value = lInvoiceId

            .Fields("Refusjon").Value = lJournal.Fields("Refusjon").Value
            ' These amounts are negated copies of the source row's full values and are not scaled
            ' by the reversed count.
            .Fields("FKHon1").Value = -1 * IkkeNullTall(lJournal.Fields("FKHon1").Value)
            .Fields("FKHon").Value = -1 * IkkeNullTall(lJournal.Fields("FKHon").Value)
            .Fields("FKHon2").Value = -1 * IkkeNullTall(lJournal.Fields("FKHon2").Value)
            ' Nullable amounts are negated only when present, so a null source leaves the field
            ' unset.
            If Not IsDBNull(lJournal.Fields("RefHon").Value) Then .Fields("RefHon").Value = -1 * lJournal.Fields("RefHon").Value
            If Not IsDBNull(lJournal.Fields("RefBel").Value) Then .Fields("RefBel").Value = -1 * lJournal.Fields("RefBel").Value
            If Not IsDBNull(lJournal.Fields("TechnicanAmount").Value) Then .Fields("TechnicanAmount").Value = -1 * lJournal.Fields("TechnicanAmount").Value
            If Not IsDBNull(lJournal.Fields("AHon").Value) Then .Fields("AHon").Value = -1 * lJournal.Fields("AHon").Value
            .Fields("TVR99").Value = lJournal.Fields("TVR99").Value
            .Fields("ForhojdErs").Value = lJournal.Fields("ForhojdErs").Value
            .Fields("AID").Value = lJournal.Fields("AID").Value
            .Fields("ICD10").Value = lJournal.Fields("ICD10").Value
            .Fields("NCSP").Value = lJournal.Fields("NCSP").Value
            ' The row is dated now, while the text above still cites the source row's date.
            .Fields("Dato").Value = DateTime.Now
            .Fields("MvaSats").Value = lJournal.Fields("MvaSats").Value

            ' The treatment date is copied only when the source value parses as a date.
            If IsDate(lJournal.Fields("BehDato").Value) Then .Fields("BehDato").Value = lJournal.Fields("BehDato").Value
            .Fields("Takst").Value = lJournal.Fields("Takst").Value
            .Fields("Surface").Value = lJournal.Fields("Surface").Value
            .Fields("ToothPosition").Value = lJournal.Fields("ToothPosition").Value
            .Fields("InternalCode").Value = lJournal.Fields("InternalCode").Value
            .Fields("PriceCode").Value = lJournal.Fields("PriceCode").Value
            .Fields("DiagnosisCode").Value = lJournal.Fields("DiagnosisCode").Value
            .Fields("PriceList_GUID").Value = lJournal.Fields("PriceList_GUID").Value
            .Fields("InsuranceList_GUID").Value = lJournal.Fields("InsuranceList_GUID").Value
            .Fields("Price_GUID").Value = lJournal.Fields("Price_GUID").Value

            ' The row is saved before the invoice balance changes, so a failed insert leaves the
            ' balance untouched.
            .Update()
            .Close()
            lJournal.Close()

            UpdateInvoiceAmount(lInvoiceId, lAmount)


            Return True
        End With
    End Function
    ''' <summary>
    ''' Sums CodeX over the invoice's rows with code 2501. Reversal rows carry negative counts, so
    ''' rows with 5 and -2 leave 3 units still reversible.
    ''' </summary>
    Private Function GetMaximumNumberOfAllowedReversals(invoiceID As Integer) As Integer
        Dim maximumNumberOfReversalsSql = String.Format("SELECT SUM(CodeX) As MaximumReversals FROM Journal WHERE FaktId = {0} AND Kode = {1}", invoiceID, 2501S)

        Dim lJournal As New ADODB.Recordset
        lJournal.Open(maximumNumberOfReversalsSql, AdoCon)

        Dim lMaximum As Integer = lJournal.Fields("MaximumReversals").Value
        lJournal.Close()
        Return lMaximum
    End Function

    Private Sub UpdateInvoiceAmount(affectedInvoiceId As Integer, amountToSubtract As Double)
        ' The invariant culture keeps a dot as the decimal separator in the SQL text, e.g. 12.5
        ' rather than 12,5.
        Dim sqlUpdateInvoiceSql = String.Format("UPDATE Betaling SET RestBel = RestBel - {0} WHERE id = {1};", amountToSubtract.ToString(CultureInfo.InvariantCulture), affectedInvoiceId)
        AdoCon.Execute(sqlUpdateInvoiceSql)
    End Sub


#End Region
End Module
