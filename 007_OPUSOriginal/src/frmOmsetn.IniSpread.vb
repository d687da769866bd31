' Builds the turnover form's result grid and supplies the helpers around it: it appends
' economy-export item rows to an ADO recordset, classifies source rows by their Kode value, lays
' out the two-split grid and filters its rows. IniSpread1 appends columns to arrGrid in a fixed
' order, and later code addresses those columns by position (8, 11, 16–19, 36, 37), so every
' branch must add the same number of columns. Binding arrGrid.DataTable to SS and inserting a
' split creates the Splits(1) that FilterGridForAgressoExport later reads.
' AddKassadagbokEcoExportItemRow keeps a running total in _ecoExportSum across calls.
Option Strict Off
Option Explicit On

Imports Opus.DataAccess
Imports OPUS.Original.ConsoleDebug
Imports Opus.Npr
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Rome.Service
Imports OPUS.[Global]

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' Opens the EcoExportItem table only when the caller passes Nothing, with a keyset cursor and
    ''' optimistic locking. It returns the open recordset, so the caller should pass the returned
    ''' value back on the next call to avoid opening the table again. Each call adds exactly one row
    ''' and commits it immediately with Update.
    ''' </summary>
    Private Function AddKassadagbokEcoExportItemRow(rs As ADODB.Recordset, rsEcoExportItem As ADODB.Recordset, dblAmount As Double, objAccountItem As clsAccountItem) As ADODB.Recordset
        If rsEcoExportItem Is Nothing Then
            rsEcoExportItem = New ADODB.Recordset
            rsEcoExportItem.Open("EcoExportItem", AdoConExp, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        End If
        rsEcoExportItem.AddNew()
        rsEcoExportItem.Fields("EcoExport_ID").Value = Me.lngEcoExportID
        rsEcoExportItem.Fields("Account_ID").Value = objAccountItem.AccountID
        ' An empty account type is stored as DBNull rather than an empty string. The external
        ' account number below is handled the same way.
        If objAccountItem.accountType = "" Then
            rsEcoExportItem.Fields("accountType").Value = System.DBNull.Value
        Else
            rsEcoExportItem.Fields("accountType").Value = objAccountItem.accountType
        End If
        rsEcoExportItem.Fields("AccountName").Value = objAccountItem.AccountName
        rsEcoExportItem.Fields("AccountIsExternal").Value = False
        rsEcoExportItem.Fields("InternalAccount").Value = objAccountItem.InternNo
        If objAccountItem.ExternNo = "" Then
            rsEcoExportItem.Fields("ExternalAccount").Value = System.DBNull.Value
        Else
            rsEcoExportItem.Fields("ExternalAccount").Value = objAccountItem.ExternNo
        End If
        ' The "Fixed" format writes the amount with two decimals.
        rsEcoExportItem.Fields("Amount").Value = VB6.Format(dblAmount, "Fixed")
        ' The total is taken from the field after formatting, so it adds the stored two-decimal
        ' value and not the raw dblAmount. For example, 10.004 adds 10.00.
        _ecoExportSum += rsEcoExportItem.Fields("Amount").Value
        ' The registration date comes from the current row of the source recordset, so rs must
        ' already be positioned on the row being exported.
        rsEcoExportItem.Fields("RegDate").Value = CType(rs.Fields("jrDato").Value, Date)
        rsEcoExportItem.Update()
        Return rsEcoExportItem
    End Function

    ''' <summary>
    ''' The three fee tests differ only in the Kode value they compare against: 2501 here, 2700 for
    ''' the admin fee and 2500 for the plain fee.
    ''' </summary>
    Private Function IsKelaFee(recordset As ADODB.Recordset) As Boolean
        Return MatchesKode(recordset, 2501)
    End Function

    Private Function IsAdminFee(recordset As ADODB.Recordset) As Boolean
        Return MatchesKode(recordset, 2700)
    End Function

    Private Function IsFee(rs As ADODB.Recordset) As Boolean
        Return MatchesKode(rs, 2500)
    End Function

    ''' <summary>
    ''' No return type is declared, so under Option Strict Off this returns an Object, which callers
    ''' convert implicitly to Boolean.
    ''' </summary>
    Private Function MatchesKode(ByVal rs As ADODB.Recordset, kode As Int16)
        Return rs.Fields("Kode").Value = kode
    End Function

    ''' <summary>
    ''' Indexes objRS late-bound. Any exception, such as a field name the recordset does not have,
    ''' gives False instead of an error.
    ''' </summary>
    Public Function ColumnExists(objRS, Column)
        Dim tmp
        Try
            tmp = objRS(Column)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' When the selected clinic item carries ItemData 1, chkVisDag is cleared and locked. Any other
    ''' item only re-enables it and leaves its checked state unchanged.
    ''' </summary>
    Private Sub cboKlinikk_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlinikk.SelectedIndexChanged
        On Error Resume Next

        If VB6.GetItemData(cboKlinikk, cboKlinikk.SelectedIndex) = 1 Then
            chkVisDag.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkVisDag.Enabled = False
        Else
            chkVisDag.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Each AppendColumn passes a heading, a data type and a width. The width is later read back
    ''' from ExtendedProperties("Width"), and width 0 marks columns that are not meant to be shown.
    ''' Indices 0–3 are identifier and label columns, and 4–37 hold amounts.
    ''' </summary>
    Private Sub IniSpread1()
        Try

            Dim i As Short
            Dim intCmnSize As Integer = 80

            arrGrid.AppendColumn(LoadResString(3377), System.Type.GetType("System.Int32"), 0)
            arrGrid.DataColumn(0).ExtendedProperties("Visible") = False

            arrGrid.AppendColumn(LoadResString(3378), System.Type.GetType("System.Int32"), 65)
            arrGrid.AppendColumn(LoadResString(9), System.Type.GetType("System.DateTime"), 65)
            arrGrid.AppendColumn(LoadResString(3316), System.Type.GetType("System.String"), 130)
            arrGrid.AppendColumn(LoadResString(3317), System.Type.GetType("System.Decimal"), intCmnSize)

            ' Every language branch appends exactly one column at index 5, so the positions after
            ' it stay fixed.
            If OpusLang = 0 Then
                arrGrid.AppendColumn("Refusjon", System.Type.GetType("System.Decimal"), intCmnSize)
            ElseIf OpusLang = 4 Then
                arrGrid.AppendColumn("Reikningur", System.Type.GetType("System.Decimal"), intCmnSize)
            Else
                arrGrid.AppendColumn("SFU Oms", System.Type.GetType("System.Decimal"), intCmnSize)
            End If

            arrGrid.AppendColumn(LoadResString(3318), System.Type.GetType("System.Decimal"), intCmnSize)
            If OpusLang = 3 Then
                arrGrid.AppendColumn(LoadResString(8209), System.Type.GetType("System.Decimal"), intCmnSize)
            Else
                arrGrid.AppendColumn(LoadResString(3319), System.Type.GetType("System.Decimal"), intCmnSize)
            End If

            ' Both branches append the same column at index 8. Only languages other than 3 hide
            ' it, so it is visible for language 3 alone.
            If OpusLang = 3 Then
                arrGrid.AppendColumn(LoadResString(8208), System.Type.GetType("System.Decimal"), intCmnSize)
            Else
                arrGrid.AppendColumn(LoadResString(8208), System.Type.GetType("System.Decimal"), intCmnSize)
                arrGrid.DataColumn(8).ExtendedProperties("Visible") = False
            End If

            arrGrid.AppendColumn(LoadResString(3320), System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.AppendColumn(LoadResString(3321), System.Type.GetType("System.Decimal"), intCmnSize)
            ' When the posting column is off, index 11 gets width 0 and is also hidden further
            ' down in both the data column and split 1.
            If bUsePostCol Then
                arrGrid.AppendColumn(LoadResString(3322), System.Type.GetType("System.Decimal"), intCmnSize)
            Else
                arrGrid.AppendColumn(LoadResString(3322), System.Type.GetType("System.Decimal"), 0)
            End If

            arrGrid.AppendColumn(LoadResString(3323), System.Type.GetType("System.Decimal"), intCmnSize)

            arrGrid.AppendColumn(LoadResString(3324), System.Type.GetType("System.Decimal"), intCmnSize)

            arrGrid.AppendColumn(LoadResString(3325), System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.AppendColumn(LoadResString(3326), System.Type.GetType("System.Decimal"), intCmnSize)

            ' Indices 16–19 are always appended but always hidden, which keeps Diff FK at 36 and
            ' EcoExport_ID at 37.
            arrGrid.AppendColumn("SL, arvode", System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.DataColumn(16).ExtendedProperties("Visible") = False
            arrGrid.AppendColumn("SL, ej fakt.", System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.DataColumn(17).ExtendedProperties("Visible") = False
            arrGrid.AppendColumn("SL, fakt.", System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.DataColumn(18).ExtendedProperties("Visible") = False

            arrGrid.AppendColumn(ProjectResources.frmOmsent_Discount, System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.DataColumn(19).ExtendedProperties("Visible") = False

            If OpusLang = 1 Then
                arrGrid.AppendColumn(LoadResString(3328), System.Type.GetType("System.Decimal"), intCmnSize)
            Else
                arrGrid.AppendColumn(LoadResString(3327), System.Type.GetType("System.Decimal"), intCmnSize)
            End If
            arrGrid.AppendColumn(ProjectResources.frmOmsetn_HonRedGrpG, System.Type.GetType("System.Decimal"), intCmnSize + 15)

            If OpusLang = 2 Then
                arrGrid.AppendColumn(LoadResString(7003), System.Type.GetType("System.Decimal"), intCmnSize)
            ElseIf OpusLang = 3 Then
                arrGrid.AppendColumn(ProjectResources.frmOmsetnKelaArvode, System.Type.GetType("System.Decimal"), intCmnSize)
            Else
                arrGrid.AppendColumn(LoadResString(3329), System.Type.GetType("System.Decimal"), intCmnSize)
            End If
            arrGrid.AppendColumn(LoadResString(3330), System.Type.GetType("System.Decimal"), intCmnSize)
            ' For language 1, the heading at index 24 depends on the current year. Either way only
            ' one column is added.
            If OpusLang = 1 Then
                If Today.Year >= 2023 Then
                    arrGrid.AppendColumn(ProjectResources.FAKTKVIT_Swish, System.Type.GetType("System.Decimal"), intCmnSize)
                Else
                    arrGrid.AppendColumn(LoadResString(3331), System.Type.GetType("System.Decimal"), intCmnSize)
                End If
            Else
                arrGrid.AppendColumn(LoadResString(3331), System.Type.GetType("System.Decimal"), intCmnSize)
            End If

            If OpusLang = 2 Then
                arrGrid.AppendColumn("Afr.", System.Type.GetType("System.Decimal"), intCmnSize)
            Else
                arrGrid.AppendColumn(LoadResString(3332), System.Type.GetType("System.Decimal"), intCmnSize)
            End If
            arrGrid.AppendColumn(LoadResString(3333), System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.AppendColumn(LoadResString(3334), System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.AppendColumn(LoadResString(3335), System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.AppendColumn(LoadResString(3336), System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.AppendColumn(LoadResString(3337), System.Type.GetType("System.Decimal"), intCmnSize)
            ' Both branches add three columns (31–33), so the positions stay aligned.
            If OpusLang = 3 Then
                arrGrid.AppendColumn(ProjectResources.frmOmsetnKelaFakt, System.Type.GetType("System.Decimal"), intCmnSize)
                arrGrid.AppendColumn(ProjectResources.frmOmsetnBetKela, System.Type.GetType("System.Decimal"), intCmnSize)
                arrGrid.AppendColumn(ProjectResources.frmOmsetnAvskrKela, System.Type.GetType("System.Decimal"), intCmnSize)
            Else
                arrGrid.AppendColumn(LoadResString(3338), System.Type.GetType("System.Decimal"), intCmnSize)
                arrGrid.AppendColumn(LoadResString(3339), System.Type.GetType("System.Decimal"), intCmnSize)
                arrGrid.AppendColumn(LoadResString(3340), System.Type.GetType("System.Decimal"), intCmnSize)
            End If
            arrGrid.AppendColumn(LoadResString(3342), System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.AppendColumn(LoadResString(3403), System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.AppendColumn("Diff FK", System.Type.GetType("System.Decimal"), intCmnSize)
            arrGrid.DataColumn(36).ExtendedProperties("Visible") = False
            arrGrid.AppendColumn("EcoExport_ID", System.Type.GetType("System.Int32"), 0)
            arrGrid.DataColumn(37).ExtendedProperties("Visible") = False
            If (bUsePostCol = False) Then 'Hide column for Journalnummer
                arrGrid.DataColumn(11).ExtendedProperties("Visible") = False
            End If

            ' InsertHorizontalSplit(0) puts a new split in front of the bound one. Split 0 becomes
            ' a fixed left pane that shows columns 1–3, and split 1 shows the amount columns 4–37.
            SS.DataSource = arrGrid.DataTable

            SS.InsertHorizontalSplit(0)
            With SS.Splits(0)

                ' In split 0 the amount columns are hidden and read-only. In split 1 they are
                ' right-aligned, formatted with thousands grouping and two decimals, and take the
                ' width and visibility stored by the AppendColumn calls above.
                For i = 4 To 37
                    With .DisplayColumns(i)
                        .Locked = True
                        .Visible = False

                        With SS.Splits(1).DisplayColumns(i)
                            .Style.HorizontalAlignment = AlignHorzEnum.Far
                            .HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
                            .DataColumn.NumberFormat = "## ### ##0.00"

                            .Width = arrGrid.DataColumn(i).ExtendedProperties("Width")
                            .Visible = arrGrid.DataColumn(i).ExtendedProperties("Visible")
                        End With

                    End With
                Next i

                SS.Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Near
                SS.Splits(0).DisplayColumns(1).Style.HorizontalAlignment = AlignHorzEnum.Near

                ' The reverse applies for columns 0–3: they are hidden in split 1 and sized in
                ' split 0. Column 0 is then hidden in split 0 too, leaving only 1–3 visible there.
                For i = 0 To 3
                    SS.Splits(1).DisplayColumns(i).Visible = 0
                    .DisplayColumns(i).Width = arrGrid.DataColumn(i).ExtendedProperties("Width")

                Next
                .DisplayColumns(0).Visible = 0
                If (bUsePostCol = False) Then 'Hides Journalnummer
                    SS.Splits(1).DisplayColumns(11).Visible = 0
                End If

                SS.ColumnFooters = True
                SS.AlternatingRows = True
                SS.Splits(1).RecordSelectors = False
                .VScrollBar.Visible = 0
                .HScrollBar.Visible = 0

                .SplitSizeMode = SizeModeEnum.Exact
                ' The fixed pane is sized exactly to 19 plus the widths of columns 1 and 2. With
                ' the widths set above that is 19 + 65 + 65 = 149.
                .SplitSize = 19 + .DisplayColumns(1).Width + .DisplayColumns(2).Width

                SS.FooterStyle.BackColor = Color.Yellow
                .DisplayColumns(0).FooterDivider = False
                .DisplayColumns(1).FooterDivider = False
                ' Columns 1 and 2 both get the same footer text in the yellow footer row.
                SS.Columns(1).FooterText = LoadResString(3341)
                .DisplayColumns(2).FooterDivider = False
                SS.Columns(2).FooterText = LoadResString(3341)
                SS.Splits(1).ExtendRightColumn = False
                SS.EmptyRows = False
            End With
        Catch ex As Exception
            ' Errors are reported through VisErr and not rethrown, so a grid that was only partly
            ' built can remain on the form.
            VisErr(Me, ex, "Omsetn, IniSpread1")
        End Try
    End Sub




    Private Sub cmdExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcel.Click
        TDBExportExcel(SS)
    End Sub


    Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LukkPB.Click

        Me.Close()
    End Sub


    ''' <summary>
    ''' The export-file settings dialog runs first, and the Kassadagbok settings are then reloaded
    ''' so they reflect any change made there.
    ''' </summary>
    Private Sub cmdSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSettings.Click
        SettOvfFil()
        GetKassadagbokSetting()
    End Sub
    ''' <summary>
    ''' The filter applies only when the IsKI flag, the SIE economy type and the matching minor
    ''' application type all hold. Otherwise the current RowFilter is left untouched.
    ''' </summary>
    Private Sub FilterGridForAgressoExport()
        If OpusGlobal.Instance.IsKI AndAlso IsEconomyTypeSie() AndAlso OpusGlobal.Instance.App.MinorType = Opus.Main.MinorApplicationType.Agresso Then
            Dim stringFilter = ""
            ' Columns 0–3 and 37 hold identifiers, labels and the export id, so they are left out
            ' of the nonzero test.
            Dim agressoGridColumns = New List(Of String)
            agressoGridColumns.Add(SS.Columns(1).DataField)
            agressoGridColumns.Add(SS.Columns(2).DataField)
            agressoGridColumns.Add(SS.Columns(3).DataField)
            agressoGridColumns.Add(SS.Columns(0).DataField)
            agressoGridColumns.Add(SS.Columns(37).DataField)
            ' The filter ORs together a nonzero test for each visible amount column in split 1, so
            ' a row stays only if at least one shown amount is nonzero. For example, visible
            ' fields A and B give "([A] <> 0) OR ([B] <> 0)". If no amount column is visible, the
            ' filter is empty and every row shows. This depends on the visibility that IniSpread1
            ' sets in split 1.
            For Each column In SS.Splits(1).DisplayColumns
                If column.Visible AndAlso Not (agressoGridColumns.Contains(column.DataColumn.DataField)) Then
                    If Not String.IsNullOrEmpty(stringFilter) Then
                        stringFilter += " OR "
                    End If
                    stringFilter += String.Format("([{0}] <> 0)", column.DataColumn.DataField)
                End If
            Next
            arrGrid.DataTable.DefaultView.RowFilter = stringFilter
        End If
    End Sub
    ''' <summary>
    ''' Utskrift is called with False from this button.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Utskrift(False)
    End Sub
End Class
