Option Strict Off
Option Explicit On
' frmAbonn's code (its designer and fields stand in its other pieces), after its controls and the subscription code
' elsewhere. A subscription (Abonnement: AbID, PID, RID clinic, BID
' worker, AbDato, Belop, Status, Gruppe/Risk) runs two years from AbDato (PrintAb); it is active while Status <> 3 and
' AbDato lies within the last two years (FKassen's check), expired after that, ended with Status 3 (Svensk's contract
' end). Its journal rows carry its AbID in Journal.AID. IniForm and FillAbGrid are the members Service's subscription
' screen calls. The search tab (0) lists the subscriptions the conditions of Frame1 pick, for the whole clinic, the
' firm (pubCID) or the provider (pubWID); the patient tab (1) shows one subscription with its patient, period, amount,
' worker and journal rows.
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmAbonn

    ' The columns of the search tab's list (arrGrid) and of the patient tab's journal rows (arrGridJr).
    Private Const colAbID As Integer = 0
    Private Const colNavn As Integer = 1
    Private Const colPersNr As Integer = 2
    Private Const colAbDato As Integer = 3
    Private Const colTom As Integer = 4
    Private Const colBelop As Integer = 5
    Private Const colStatus As Integer = 6
    Private Const colBehandler As Integer = 7

    Public Sub IniForm()
        bLoaded = False
        ' The one risk value of a subscription goes into Gruppe, or into Risk for care installations (frmJrLinje.SkapaAb),
        ' so the two risk conditions offer the same values.
        cboRisiko.Items.Clear()
        For Each item As Object In cboContractRisk.Items
            cboRisiko.Items.Add(item)
        Next
        optClinic.Checked = True
        dtmAb0.Value = Today.AddYears(-2)
        dtmAb1.Value = Today

        arrGrid.Clear()
        If arrGrid.DataTable.Columns.Count = 0 Then
            arrGrid.AppendColumn("AbID", GetType(Integer), 0)
            arrGrid.AppendColumn("Pasient", GetType(String), 180)
            arrGrid.AppendColumn("Personnr", GetType(String), 100)
            arrGrid.AppendColumn("Fra", GetType(String), 80)
            arrGrid.AppendColumn("Til", GetType(String), 80)
            arrGrid.AppendColumn("Beløp", GetType(Double), 80)
            arrGrid.AppendColumn("Status", GetType(Integer), 50)
            arrGrid.AppendColumn("Behandler", GetType(String), 140)
        End If
        TDBGridPas.DataSource = arrGrid.DataTable

        arrGridJr.Clear()
        If arrGridJr.DataTable.Columns.Count = 0 Then
            arrGridJr.AppendColumn("Dato", GetType(String), 80)
            arrGridJr.AppendColumn("Kode", GetType(Integer), 60)
            arrGridJr.AppendColumn("Tekst", GetType(String), 260)
            arrGridJr.AppendColumn("Hon", GetType(Double), 80)
        End If
        TDBGridJr.DataSource = arrGridJr.DataTable

        SSTab.SelectedIndex = 0
        bLoaded = True
    End Sub

    ''' <summary>
    ''' The WHERE part of the search and its values, in the order of the "?" marks. The status conditions that are checked
    ''' widen each other (OR); none checked lists all.
    ''' </summary>
    Friend Function AbFilter(ByVal values As List(Of Object)) As String
        Dim where As New List(Of String)
        If optCompany.Checked Then
            where.Add("A.RID = ?") : values.Add(pubCID)
        ElseIf optProvider.Checked Then
            where.Add("A.BID = ?") : values.Add(pubWID)
        End If
        Dim status As New List(Of String)
        Dim limit As Date = Today.AddYears(-2)
        If chkAktiv.Checked Then status.Add("(A.Status <> 3 AND A.AbDato > ?)") : values.Add(limit)
        If chkForf.Checked Then status.Add("(A.Status <> 3 AND A.AbDato <= ?)") : values.Add(limit)
        If chkAvsAb.Checked Then status.Add("A.Status = 3")
        If status.Count > 0 Then where.Add("(" & String.Join(" OR ", status.ToArray()) & ")")
        If chkDato.Checked Then
            where.Add("A.AbDato >= ? AND A.AbDato < ?") : values.Add(dtmAb0.Value.Date) : values.Add(dtmAb1.Value.Date.AddDays(1))
        End If
        If chkPas.Checked Then
            where.Add("P.FDato >= ? AND P.FDato < ?") : values.Add(dtmPas0.Value.Date) : values.Add(dtmPas1.Value.Date.AddDays(1))
        End If
        If chkRisiko.Checked And cboRisiko.SelectedIndex <> -1 Then where.Add("A.Gruppe = ?") : values.Add(CInt(cboRisiko.Text))
        If chkContractRisk.Checked And cboContractRisk.SelectedIndex <> -1 Then where.Add("A.Risk = ?") : values.Add(CInt(cboContractRisk.Text))
        If where.Count = 0 Then Return ""
        Return " WHERE " & String.Join(" AND ", where.ToArray())
    End Function

    Private Function OpenCommand(ByVal sql As String, ByVal values As List(Of Object)) As Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = sql
        For Each v As Object In values
            If TypeOf v Is Date Then
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDBTimeStamp, ParameterDirectionEnum.adParamInput, 0, v))
            Else
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, v))
            End If
        Next
        Dim rs As New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        Return rs
    End Function

    Private Const AbSelect As String = "SELECT A.AbID, A.PID, A.AbDato, A.Belop, A.Status, P.Navn, P.Fornavn, P.FDato, P.PersNr, P.Adr1, P.Adr2, P.Postnr, " &
        "(W.Navn + ', ' + W.Fornavn) AS Behandler FROM ((Abonnement AS A LEFT JOIN Pasient AS P ON A.PID = P.ID) " &
        "LEFT JOIN Worker ON A.BID = Worker.ID) LEFT JOIN Pasient AS W ON Worker.IDArkiv = W.ID"

    Public Sub FillAbGrid()
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim values As New List(Of Object)
            AbRs = OpenCommand(AbSelect & AbFilter(values) & " ORDER BY A.AbDato DESC", values)
            arrGrid.Clear()
            Do While Not AbRs.EOF
                Dim r As Integer = arrGrid.AppendRows()
                Dim fra As Date = CDate(AbRs.Fields("AbDato").Value)
                arrGrid(r, colAbID) = AbRs.Fields("AbID").Value
                arrGrid(r, colNavn) = DataKonv.IkkeNull(AbRs.Fields("Navn").Value) & ", " & DataKonv.IkkeNull(AbRs.Fields("Fornavn").Value)
                If IsDate(AbRs.Fields("FDato").Value) Then arrGrid(r, colPersNr) = Svensk.SkapaPnr(AbRs.Fields("FDato").Value, AbRs.Fields("PersNr").Value, True, True)
                arrGrid(r, colAbDato) = VB6.Format(fra, "Short Date")
                arrGrid(r, colTom) = VB6.Format(fra.AddYears(2), "Short Date")
                arrGrid(r, colBelop) = DataKonv.IkkeNullTall(AbRs.Fields("Belop").Value)
                arrGrid(r, colStatus) = DataKonv.IkkeNullTall(AbRs.Fields("Status").Value)
                arrGrid(r, colBehandler) = DataKonv.IkkeNull(AbRs.Fields("Behandler").Value)
                AbRs.MoveNext()
            Loop
            AbRs.Close()
            TDBGridPas.DataSource = arrGrid.DataTable
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmAbonn.FillAbGrid")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The patient tab: the subscription's patient, period (two years from AbDato), amount and worker, and its journal
    ''' rows (Journal.AID).
    ''' </summary>
    Private Sub HentAbonnement(ByVal AbID As Integer)
        Try
            Dim values As New List(Of Object)
            values.Add(AbID)
            PasRs = OpenCommand(AbSelect & " WHERE A.AbID = ?", values)
            If Not PasRs.EOF Then
                Dim fra As Date = CDate(PasRs.Fields("AbDato").Value)
                txtPID.Text = CStr(PasRs.Fields("PID").Value)
                lNavn.Text = DataKonv.IkkeNull(PasRs.Fields("Navn").Value) & ", " & DataKonv.IkkeNull(PasRs.Fields("Fornavn").Value)
                lAdr1.Text = DataKonv.IkkeNull(PasRs.Fields("Adr1").Value)
                lAdr2.Text = DataKonv.IkkeNull(PasRs.Fields("Adr2").Value)
                lPostnr.Text = DataKonv.IkkeNull(PasRs.Fields("Postnr").Value)
                If IsDate(PasRs.Fields("FDato").Value) Then lFdato.Text = Svensk.SkapaPnr(PasRs.Fields("FDato").Value, PasRs.Fields("PersNr").Value, True, True)
                lFrom.Text = VB6.Format(fra, "Short Date")
                lTom.Text = VB6.Format(fra.AddYears(2), "Short Date")
                lAvtBel.Text = VB6.Format(PasRs.Fields("Belop").Value, "Standard")
                lWorker.Text = DataKonv.IkkeNull(PasRs.Fields("Behandler").Value)
            End If
            PasRs.Close()

            Dim rsJr As Recordset = OpenCommand("SELECT Dato, Kode, Tekst, Hon FROM Journal WHERE AID = ? ORDER BY Dato", values)
            arrGridJr.Clear()
            Do While Not rsJr.EOF
                Dim r As Integer = arrGridJr.AppendRows()
                arrGridJr(r, 0) = VB6.Format(rsJr.Fields("Dato").Value, "Short Date")
                arrGridJr(r, 1) = DataKonv.IkkeNullTall(rsJr.Fields("Kode").Value)
                arrGridJr(r, 2) = DataKonv.IkkeNull(rsJr.Fields("Tekst").Value)
                arrGridJr(r, 3) = DataKonv.IkkeNullTall(rsJr.Fields("Hon").Value)
                rsJr.MoveNext()
            Loop
            rsJr.Close()
            TDBGridJr.DataSource = arrGridJr.DataTable
            lAbIDTab = AbID
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmAbonn.HentAbonnement")
        End Try
    End Sub

    ' The subscription of the row the list's pointer is on (its AbID), or 0.
    Private Function SelectedAbID() As Integer
        If arrGrid.DataTable.Rows.Count = 0 Or TDBGridPas.Row < 0 Or TDBGridPas.Row >= arrGrid.DataTable.Rows.Count Then Return 0
        Return CInt(arrGrid(TDBGridPas.Row, colAbID))
    End Function

    Private Sub frmAbonn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' As Service's subscription screen starts it: the active subscriptions.
        IniForm()
        chkAktiv.CheckState = System.Windows.Forms.CheckState.Checked
        FillAbGrid()
    End Sub

    ' Sök: the list for the conditions.
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        FillAbGrid()
    End Sub

    ' A double click on a subscription opens it on the patient tab.
    Private Sub TDBGridPas_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGridPas.DoubleClick
        lAbID = SelectedAbID()
        If lAbID > 0 Then SSTab.SelectedIndex = 1
    End Sub

    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedIndexChanged
        If bLoaded And SSTab.SelectedIndex = 1 And lAbID > 0 And lAbID <> lAbIDTab Then HentAbonnement(lAbID)
    End Sub

    ' A click on a column head sorts the list by it, ascending and then descending (as frmHenvList's list does).
    Private Sub TDBGridPas_HeadClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGridPas.HeadClick
        Try
            Dim nDirection As OPUS.Rome.Service.OPUSXarrayDB.XORDER
            If TDBGridPas.Tag = "A" & e.ColIndex Then
                nDirection = OPUS.Rome.Service.OPUSXarrayDB.XORDER.XORDER_DESCEND
                TDBGridPas.Tag = "D" & e.ColIndex
            Else
                nDirection = OPUS.Rome.Service.OPUSXarrayDB.XORDER.XORDER_ASCEND
                TDBGridPas.Tag = "A" & e.ColIndex
            End If
            Select Case e.ColIndex
                Case colAbDato, colTom
                    arrGrid.QuickSort(0, arrGrid.UpperBound, e.ColIndex, nDirection, OPUS.Rome.Service.OPUSXarrayDB.XTYPE.XTYPE_DATE)
                Case Else
                    arrGrid.QuickSort(0, arrGrid.UpperBound, e.ColIndex, nDirection, OPUS.Rome.Service.OPUSXarrayDB.XTYPE.XTYPE_STRING)
            End Select
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmAbonn.TDBGridPas_HeadClick")
        End Try
    End Sub

    ' The risk values are offered while their condition is checked (both lists start hidden in the designer).
    Private Sub chkRisiko_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRisiko.CheckStateChanged
        cboRisiko.Visible = chkRisiko.Checked
    End Sub

    Private Sub chkContractRisk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkContractRisk.CheckStateChanged
        cboContractRisk.Visible = chkContractRisk.Checked
    End Sub

    ' Välj patient: the patient search; the patient's latest subscription that is not ended opens on the patient tab.
    Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click
        Dim pid As Integer = OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.Patient, False, False, OPUS.Global.SearchType.Normal)
        If pid <= 0 Then Exit Sub
        Try
            Dim values As New List(Of Object)
            values.Add(pid)
            Dim rs As Recordset = OpenCommand("SELECT AbID FROM Abonnement WHERE PID = ? AND Status <> 3 ORDER BY AbDato DESC", values)
            If Not rs.EOF Then
                lAbID = CInt(rs.Fields("AbID").Value)
                HentAbonnement(lAbID)
            End If
            rs.Close()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmAbonn.cmdSelect_Click")
        End Try
    End Sub

    ' The recordsets are closed with the form.
    Private Sub frmAbonn_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If AbRs IsNot Nothing AndAlso AbRs.State <> ObjectStateEnum.adStateClosed Then AbRs.Close()
        If PasRs IsNot Nothing AndAlso PasRs.State <> ObjectStateEnum.adStateClosed Then PasRs.Close()
        AbRs = Nothing
        PasRs = Nothing
    End Sub

    ' Print: the button on the search tab prints the agreement of the chosen row, the one on the patient tab the
    ' agreement shown there (modAReports.PrintAb).
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Dim id As Integer
        If cmdPrint.GetIndex(eventSender) = 0 Then id = SelectedAbID() Else id = lAbIDTab
        If id > 0 Then modAReports.PrintAb(id)
    End Sub

    ' The image buttons beside the two lists export the list of their tab to Excel, as the image button beside
    ' frmTannlegevakt's list does (TDBExportExcel).
    Private Sub img_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles img.Click
        If img.GetIndex(eventSender) = 0 Then TDBExportExcel(TDBGridPas) Else TDBExportExcel(TDBGridJr)
    End Sub

    ' The tabs follow the window's size (the designer anchors nothing): the lists grow with them and the buttons
    ' under the search list keep their place at its bottom right, as frmTannlegevakt's and frmHenvList's Resize do.
    Private Sub frmAbonn_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If Not bLoaded Or Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
        SSTab.Width = Math.Max(Me.ClientSize.Width - 2 * SSTab.Left, 300)
        SSTab.Height = Math.Max(Me.ClientSize.Height - SSTab.Top - 9, 200)
        ' the designer's page is 757 x 354
        Dim dw As Integer = SSTab.DisplayRectangle.Width - 757
        Dim dh As Integer = SSTab.DisplayRectangle.Height - 354
        TDBGridPas.Size = New System.Drawing.Size(739 + dw, 306 + dh)
        TDBGridJr.Size = New System.Drawing.Size(737 + dw, 212 + dh)
        _img_0.Location = New System.Drawing.Point(616 + dw, 322 + dh)
        _cmdPrint_0.Location = New System.Drawing.Point(646 + dw, 322 + dh)
        cmdFaktur.Location = New System.Drawing.Point(676 + dw, 322 + dh)
        chkSSN.Location = New System.Drawing.Point(490 + dw, 326 + dh)
    End Sub

    ' The children's dental care (Service.GetChildDentalCareForm, the main window's Children's Dental Care menu):
    ' the subscriptions of the children, the patients Svensk.TVRAldersKategori counts as children (under 22 years in the
    ' year: born in this year less 21 or later), through the search tab's patient birth-date condition.
    Public Sub HentDataBarn()
        chkPas.CheckState = System.Windows.Forms.CheckState.Checked
        dtmPas0.Value = New Date(Today.Year - 21, 1, 1)
        dtmPas1.Value = Today
        FillAbGrid()
    End Sub

    ' The list of the search tab has the focus when the window is activated, as the sibling windows give their
    ' main control (BetAvt, CfgSkolekrets).
    Private Sub frmAbonn_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If SSTab.SelectedIndex = 0 Then TDBGridPas.Focus()
    End Sub

    ' Faktura on the search tab invoices the chosen subscription's patient as the main window's invoicing does
    ' (Service.OpenInvoice: MainOpus.StartFakturering for the active patient): the patient becomes the active one first.
    Private Sub cmdFaktur_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFaktur.Click
        Try
            Dim id As Integer = SelectedAbID()
            If id <= 0 Then Exit Sub
            Dim values As New List(Of Object)
            values.Add(id)
            Dim rs As Recordset = OpenCommand("SELECT PID FROM Abonnement WHERE AbID = ?", values)
            If Not rs.EOF Then
                OPUS.Global.OpusGlobal.Instance().ChangeActiveCustomer(Nothing, OPUS.Data.Main.ActorType.Patient, CInt(rs.Fields("PID").Value), False, False, False, False)
                MainOpus.StartFakturering("Fakt1")
            End If
            rs.Close()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmAbonn.cmdFaktur_Click")
        End Try
    End Sub

End Class
