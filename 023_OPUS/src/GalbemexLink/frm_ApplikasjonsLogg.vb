Imports System.Globalization
Imports ADODB
Imports OPUS.Main
Imports OPUS.UI.General

Namespace GalbemexLink
''' <summary>
''' The log of HELFO's application receipts that the main menu's receipt item opens through
''' Service.GetGalbemexLinkAppRec (New(AdoCon, pubCID)). One row per receipt of a collective claim,
''' in the columns of rpt_ApprecList (its print), found the way ShowHumanApprec finds a claim's receipt; a row opens
''' frmViewHuman with that receipt, as ShowHumanApprec does.
''' </summary>
Public Class frm_ApplikasjonsLogg
    Private Con As Connection
    ''' <summary>The caller's company; no query of the receipts names it, so it is kept only.</summary>
    Private pubCID As Long
    Private _dsAppRec As New DataSet

    Public Sub New(ByVal _Con As Connection, ByVal _pubCID As Long)
        InitializeComponent()
        Con = _Con
        pubCID = _pubCID
    End Sub

    Private Sub frm_ApplikasjonsLogg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim rs As New Recordset
        rs.Open("SELECT NoNAVResponseMessage.NoNAVResponseMessageGUID, NoNAVResponseMessage.MessageDate, NoNAVResponseMessage.SenderTopOrg AS Sender, " & _
                "NoNAVResponseMessage.ReceiverTopOrg AS Receiver, NoNAVResponseMessage.ApprecStatus, Betaling.[No] AS InvoiceNo, Betaling.Bel AS InvoiceAmount " & _
                "FROM lnkBetalingEDI INNER JOIN NoNAVResponseMessage ON lnkBetalingEDI.MessageGUID = NoNAVResponseMessage.RefToParentGUID " & _
                "INNER JOIN Betaling ON lnkBetalingEDI.BetalingID = Betaling.ID ORDER BY NoNAVResponseMessage.MessageDate DESC", Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Dim dt As DataTable = AppRecTable()
        Do Until rs.EOF
            dt.Rows.Add(CStr(rs.Fields("NoNAVResponseMessageGUID").Value), rs.Fields("MessageDate").Value, BStr(rs.Fields("Sender").Value), BStr(rs.Fields("Receiver").Value),
                        BStr(rs.Fields("ApprecStatus").Value) & " " & AppRecToText(CShort(BNum(rs.Fields("ApprecStatus").Value))),
                        BStr(rs.Fields("InvoiceNo").Value), BNum(rs.Fields("InvoiceAmount").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        _dsAppRec.Tables.Add(dt)
        DV.DataSource = dt
        DV.Columns.Item("Guid").Visible = False
    End Sub

    ''' <summary>The receipt rows, one column per field of rpt_ApprecList and the receipt's key.</summary>
    Friend Shared Function AppRecTable() As DataTable
        Dim dt As New DataTable("AppRec")
        dt.Columns.Add("Guid", GetType(String))
        dt.Columns.Add("MessageDate", GetType(DateTime))
        dt.Columns.Add("Sender", GetType(String))
        dt.Columns.Add("Receiver", GetType(String))
        dt.Columns.Add("Status", GetType(String))
        dt.Columns.Add("InvoiceNo", GetType(String))
        dt.Columns.Add("InvoiceAmount", GetType(Double))
        Return dt
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub DV_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DV.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim frm As New frmViewHuman(Con, frmViewHuman.AppRecSource.BehandlerKrav)
        frm._Guid = CStr(DV("Guid", e.RowIndex).Value)
        frm._TVRID = 0
        frm.ShowDialog()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrint.Click
        If _dsAppRec.Tables.Count = 0 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim styles As New List(Of RowStyle)
        For Each col As DataGridViewColumn In DV.Columns
            If col.Visible Then
                Dim style As New RowStyle
                style.VisiblePosition = col.DisplayIndex
                style.DataField = col.Name
                ' Report units from the column's pixels, as frmViewHuman sizes its print.
                style.Width = col.Width * 0.011
                If col.ValueType Is GetType(DateTime) Then style.Format = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
                styles.Add(style)
            End If
        Next
        Dim rpt As New rpt_ApprecList(_dsAppRec, _dsAppRec.Tables(0).TableName, styles)
        rpt.SetHeaders(OPUS.UI.General.Properties.Resources.ResText_PrintDate & ": " & DateTime.Now.ToShortDateString)
        PrintUI.PrintReport(rpt, PrintType.Printer)
        Cursor.Current = Cursors.Default
    End Sub
End Class
End Namespace
