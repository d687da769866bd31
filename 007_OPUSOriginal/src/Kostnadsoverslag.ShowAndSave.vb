' Kostnadsoverslag's members that the load, Reload and OKPB_Click call:
' ShowData(SQL) fills the estimate grid from journal lines (the strID, SubID and quotation queries), FillGrid(SQL) from a
' saved estimate's lnkCostEstimateDentalRecord rows (the load's query), SaveData(SendTo, CostEstimateID, RecordID) saves
' the estimate as the load reads it back (CostEstimate with its totals and texts, one link row per grid row) and
' AutoResizeGridRows fits the rows to the treatment text. The grid's columns are those IniGrid sets up (col* and
' SetColumnMappings); the summary rows carry the form's KOSTOV_ texts. Amounts of a journal line: Hon the fee, FKHon the
' reference price (the queries' ReferencePrice), RefHon the insurance's refund, the rest the patient's share; MvaSats
' the VAT rate. Also the names the form's pieces read: UpgradeSupport.LANG and OPUS.Klinobj.MainType (the actor types
' its older copy, Kostnadsoverslag.OlderCopy.vb, reads as numbers).
Imports System.ComponentModel

Partial Friend Class Kostnadsoverslag

    Private Sub ShowData(ByVal SQL As String)
        FillRows(OpenRows(SQL), False)
    End Sub

    Private Sub FillGrid(ByVal SQL As String)
        FillRows(OpenRows(SQL), True)
    End Sub

    Private Function OpenRows(ByVal SQL As String) As DataTable
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(SQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Dim rows As DataTable = CType(CType(rs, IListSource).GetList(), DataView).ToTable()
        rs.Close()
        Return rows
    End Function

    ''' <summary>
    ''' One grid row per treatment (saved: a link row of a saved estimate), then the total row (fee, insurance and
    ''' patient shares) and, where the VAT columns are shown, the added VAT and the patient's total with VAT.
    ''' </summary>
    Private Sub FillRows(ByVal rows As DataTable, ByVal saved As Boolean)
        If arrGrid.DataTable.Columns.Count = 0 Then IniGrid()
        arrGrid.Clear()
        dblTotalAmount = 0 : dblTotalInsurance1 = 0 : dblTotalInsurance2 = 0 : Tot = 0 : _totalVAT = 0
        For Each r As DataRow In rows.Rows
            Dim i As Integer = arrGrid.AppendRows()
            Dim fee As Double = CellAmount(r, "Amount", "Hon")
            Dim ins1 As Double = CellAmount(r, If(saved, "Insurance1", "ReferencePrice"))
            Dim ins2 As Double = CellAmount(r, If(saved, "Insurance2", "RefHon"))
            Dim patPay As Double = If(saved, CellAmount(r, "PatPayAmount"), fee - ins2)
            arrGrid(i, colID) = CellText(r, "ID", "DentalRecord_ID")
            arrGrid(i, colTn) = CellText(r, "Tooth", "Tann")
            arrGrid(i, colFlate) = If(r.Table.Columns.Contains("Surface"), CellText(r, "Surface"), CellText(r, "FL1") & CellText(r, "FL2") & CellText(r, "FL3") & CellText(r, "FL4") & CellText(r, "FL5"))
            arrGrid(i, colTakst) = CellText(r, "PriceCode", "TakstID")
            arrGrid(i, colT) = CellText(r, "PriceType", "Takst")
            arrGrid(i, colMin) = CellText(r, "Minutes", "TidsDebTid")
            arrGrid(i, colAntal) = If(r.Table.Columns.Contains("No"), CellText(r, "No"), "1")
            arrGrid(i, colTekst) = CellText(r, "Description", "Tekst")
            If Not saved AndAlso CellText(r, "DiagnosisName") <> "" Then arrGrid(i, colTekst) = arrGrid(i, colTekst) & vbNewLine & CellText(r, "DiagnosisName")
            arrGrid(i, colInsurance1) = Format(ins1, "Fixed")
            arrGrid(i, colInsurance2) = Format(ins2, "Fixed")
            arrGrid(i, colPatPayAmount) = Format(patPay, "Fixed")
            arrGrid(i, colHon) = Format(fee, "Fixed")
            arrGrid(i, colKode) = CellText(r, "Kode")
            arrGrid(i, colInsuranceSystem) = CellText(r, "InsuranceSystem")
            If _colVatAmount > 0 Then
                Dim rate As Double = CellAmount(r, "VatRate", "MvaSats")
                Dim vat As Double = Math.Round(fee * rate / 100, 2)
                arrGrid(i, _colVatRate) = rate.ToString()
                arrGrid(i, _colVatRateText) = rate.ToString() & " %"
                arrGrid(i, _colVatAmount) = Format(vat, "Fixed")
                arrGrid(i, _colPriceIncVat) = Format(fee + vat, "Fixed")
                _totalVAT += vat
            End If
            dblTotalAmount += fee
            dblTotalInsurance1 += ins1
            dblTotalInsurance2 += ins2
            Tot += patPay
        Next
        dblEstimatedCost = Tot + _totalVAT

        EstimatedCostRowIndex = SummaryRow(ProjectResources.KOSTOV_TotalPatientShare, Tot)
        arrGrid(EstimatedCostRowIndex, colHon) = Format(dblTotalAmount, "Fixed")
        arrGrid(EstimatedCostRowIndex, colInsurance1) = Format(dblTotalInsurance1, "Fixed")
        arrGrid(EstimatedCostRowIndex, colInsurance2) = Format(dblTotalInsurance2, "Fixed")
        If _colVatAmount > 0 Then
            SummaryRow(ProjectResources.KOSTOV_AddedVAT, _totalVAT)
            EstimatedCostRowIndex = SummaryRow(ProjectResources.KOSTOV_TotalPatientFeeIncludingVAT, dblEstimatedCost)
        End If
        TDBGrid.DataSource = arrGrid.DataTable
    End Sub

    Private Function SummaryRow(ByVal caption As String, ByVal patientAmount As Double) As Short
        Dim i As Integer = arrGrid.AppendRows()
        arrGrid(i, colTekst) = caption
        arrGrid(i, colPatPayAmount) = Format(patientAmount, "Fixed")
        Return CShort(i)
    End Function

    Private Shared Function CellText(ByVal r As DataRow, ByVal ParamArray names() As String) As String
        For Each n As String In names
            If r.Table.Columns.Contains(n) Then Return Trim(CStr(DataKonv.IkkeNull(r(n))))
        Next
        Return ""
    End Function

    Private Shared Function CellAmount(ByVal r As DataRow, ByVal ParamArray names() As String) As Double
        For Each n As String In names
            If r.Table.Columns.Contains(n) Then Return DataKonv.IkkeNullTall(r(n))
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The grid's rows get the height of the tallest treatment text at the text column's width.
    ''' </summary>
    Private Sub AutoResizeGridRows()
        Dim height As Integer = TDBGrid.Font.Height + 4
        Dim width As Integer = Math.Max(1, TDBGrid.Splits(0).DisplayColumns(colTekst).Width)
        For i As Integer = 0 To arrGrid.Count - 1
            Dim sz As Size = TextRenderer.MeasureText(CStr(arrGrid(i, colTekst)), TDBGrid.Font, New Size(width, 0), TextFormatFlags.WordBreak)
            height = Math.Max(height, sz.Height + 4)
        Next
        TDBGrid.RowHeight = height
    End Sub

    ''' <summary>
    ''' Saves the estimate of journal line RecordID: a new CostEstimate row (CostEstimateID 0 gets the new ID) or the
    ''' saved one updated, its link rows written anew from the grid's treatment rows. A first print (SendTo not empty)
    ''' with chkJr checked adds the recipient and the estimated amount to the line's journal text.
    ''' </summary>
    Private Sub SaveData(ByVal SendTo As String, ByRef CostEstimateID As Integer, ByVal RecordID As Integer)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = UpgradeSupport.AdoCon
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        Dim atb As Short = If(chkATB1.Checked, 1S, If(chkATB2.Checked, 2S, 0S))
        If CostEstimateID = 0 Then
            cmd.CommandText = "INSERT INTO CostEstimate (Notes, PrintOutHeader, PrintOutText, Insurance1StartValue, Insurance2StartValue, RecieverActor_ID, TotalAmount, EstimatedCost, TotalInsurance1, TotalInsurance2, ATB, TotalVAT, DentalRecord_ID) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?); SELECT CAST(SCOPE_IDENTITY() AS int) AS CostEstimateID"
        Else
            cmd.CommandText = "UPDATE CostEstimate SET Notes = ?, PrintOutHeader = ?, PrintOutText = ?, Insurance1StartValue = ?, Insurance2StartValue = ?, RecieverActor_ID = ?, TotalAmount = ?, EstimatedCost = ?, TotalInsurance1 = ?, TotalInsurance2 = ?, ATB = ?, TotalVAT = ? WHERE CostEstimateID = ?; DELETE lnkCostEstimateDentalRecord WHERE CostEstimate_ID = ?"
        End If
        AddParameters(cmd, txtNotes.Text, txtPrintOutHeader.Text, txtPrintOutText.Text, DataKonv.IkkeNullTall(txtInsuranceStartValue1.Text), DataKonv.IkkeNullTall(txtInsuranceStartValue2.Text),
                      intAdrID, dblTotalAmount, dblEstimatedCost, dblTotalInsurance1, dblTotalInsurance2, atb, _totalVAT)
        If CostEstimateID = 0 Then
            AddParameters(cmd, RecordID)
            Dim rs As New ADODB.Recordset
            rs.Open(cmd)
            CostEstimateID = rs.Fields("CostEstimateID").Value
            rs.Close()
        Else
            AddParameters(cmd, CostEstimateID, CostEstimateID)
            cmd.Execute()
        End If

        For i As Integer = 0 To arrGrid.Count - 1
            If CStr(arrGrid(i, colID)) = "" Then Continue For ' the summary rows
            Dim row As New ADODB.Command
            row.ActiveConnection = UpgradeSupport.AdoCon
            row.CommandType = ADODB.CommandTypeEnum.adCmdText
            row.CommandText = "INSERT INTO lnkCostEstimateDentalRecord (DentalRecord_ID, CostEstimate_ID, Tooth, Surface, PriceCode, PriceType, Minutes, No, Description, Amount, Insurance1, Insurance2, PatPayAmount, VatRate) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            AddParameters(row, CInt(arrGrid(i, colID)), CostEstimateID, CStr(arrGrid(i, colTn)), CStr(arrGrid(i, colFlate)), CStr(arrGrid(i, colTakst)),
                          CStr(arrGrid(i, colT)), DataKonv.IkkeNullTall(arrGrid(i, colMin)), DataKonv.IkkeNullTall(arrGrid(i, colAntal)), CStr(arrGrid(i, colTekst)),
                          DataKonv.IkkeNullTall(arrGrid(i, colHon)), DataKonv.IkkeNullTall(arrGrid(i, colInsurance1)), DataKonv.IkkeNullTall(arrGrid(i, colInsurance2)),
                          DataKonv.IkkeNullTall(arrGrid(i, colPatPayAmount)), If(_colVatRate > 0, DataKonv.IkkeNullTall(arrGrid(i, _colVatRate)), 0.0))
            row.Execute()
        Next

        If SendTo <> "" AndAlso chkJr.Checked Then
            Dim jr As New ADODB.Command
            jr.ActiveConnection = UpgradeSupport.AdoCon
            jr.CommandType = ADODB.CommandTypeEnum.adCmdText
            jr.CommandText = "UPDATE Journal SET Tekst = ISNULL(CAST(Tekst AS varchar(8000)), '') + ' ' + ? WHERE ID = ?"
            AddParameters(jr, SendTo & Format(dblEstimatedCost, "Fixed"), RecordID)
            jr.Execute()
        End If
    End Sub

    Private Shared Sub AddParameters(ByVal cmd As ADODB.Command, ByVal ParamArray values() As Object)
        For Each v As Object In values
            Dim type As ADODB.DataTypeEnum = If(TypeOf v Is String, ADODB.DataTypeEnum.adVarChar, If(TypeOf v Is Double, ADODB.DataTypeEnum.adDouble, ADODB.DataTypeEnum.adInteger))
            cmd.Parameters.Append(cmd.CreateParameter("", type, ADODB.ParameterDirectionEnum.adParamInput, If(TypeOf v Is String, Math.Max(1, CStr(v).Length), 0), v))
        Next
    End Sub

End Class

Partial Module UpgradeSupport
    ''' <summary>
    ''' The countries Kostnadsoverslag compares OpusLang with, under OpusLang's own indexes (Norway 1, Sweden 2).
    ''' </summary>
    Friend Enum LANG As Short
        NORWAY = 1
        SWEDEN = 2
        ICELAND = 6 ' new: OpusLang gives Iceland no index of its own in this version (as RallavikLangType.IS)
        IRELAND = 9 ' new: OpusLang gives Ireland no index of its own in this version
    End Enum
End Module

Namespace Global.OPUS.Klinobj
    ''' <summary>
    ''' The actor types Kostnadsoverslag's lists select by; the numbers are those its older copy (Kostnadsoverslag.OlderCopy.vb)
    ''' writes into the same queries.
    ''' </summary>
    Friend Enum MainType
        SocialSecurityOffice = -3
        SocialService = -4
        InsuranceCompany = -6
        County = -7
    End Enum
End Namespace
