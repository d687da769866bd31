' Account picker dialog: on load it translates its captions, reads the active business's accounts
' into a DataTable and binds them to the combo, then formats the combo's columns. OK copies the
' selected row's name and external number into _sKonto and _iKontoNr before closing, while Cancel
' sets _iKontoNr to -1 and closes. InitUltraComboKonto only works once the data source is bound.
Option Strict Off
Option Explicit On
Imports OPUS.General.Functions
Imports System.Data.OleDb
Imports OPUS.UI.General

Namespace OPUS.Kassa
Friend Class frmKontoVal
    Inherits OPUS.UI.General.frmBase

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' -1 is the number left behind when the user cancels.
        _iKontoNr = -1

        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim rw As Infragistics.Win.UltraWinGrid.UltraGridRow

        ' With no row chosen, the dialog stays open and neither field changes.
        If ultraComboKonto.SelectedRow Is Nothing Then
            MsgBox(LoadResString(802), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        rw = ultraComboKonto.SelectedRow


        _sKonto = NotDBNullString(rw.Cells("AccountName").Value)
        ' The stored number is the account's ExternNo, not the row's position in the list.
        _iKontoNr = NotDBNullInt(rw.Cells("ExternNo").Value)

        Me.Close()

    End Sub

    Private Sub ultraComboKonto_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles ultraComboKonto.RowSelected

        Dim rw As Infragistics.Win.UltraWinGrid.UltraGridRow

        rw = ultraComboKonto.SelectedRow

    End Sub

    Private Sub frmKontoVal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Translate()


        '** hämta data för organisationens bokföringsprogram
        Dim sSQL As String
        Dim rs As ADODB.Recordset
        Dim dt As DataTable

        On Error GoTo err_

        ' Single quotes in BLID are doubled so it can sit inside the string literal. The bitwise
        ' tests keep accounts whose AccountOwner has bit 2 or bit 8 set; for example, 10 (8+2)
        ' passes and 4 is dropped.
        sSQL = "SELECT ExternNo, AccountName From Account " & _
                "WHERE Accounting_ID = '" & Replace(CStr(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID), "'", "''") & "' " & _
                "AND ((AccountOwner & 2 > 0) OR (AccountOwner & 8 > 0)) " & _
                "Order by ExternNo"

        rs = New ADODB.Recordset
        rs.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' The table is filled while the recordset is still open, because it is closed a few lines
        ' later.
        dt = GetDataTable(rs)
        ultraComboKonto.DataSource = dt
        ultraComboKonto.DisplayMember = "AccountName"

        ' Must run after the DataSource is set, since it reads columns from the bound table and
        ' exits early when there is none.
        InitUltraComboKonto()

        rs.Close()
        rs = Nothing

        Exit Sub

err_:
        Select Case Err.Number
            Case 40009
                ' Error 40009 shows the failing SQL text along with the message.
                gsMsg = LoadResString(804) & vbCrLf & sSQL
                MsgBox(gsMsg, MsgBoxStyle.Exclamation, LoadResString(805))
            Case Else
                MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.Exclamation, LoadResString(805))
        End Select

        ' Closes the recordset only if it was created and opened before the error.
        If Not rs Is Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        Exit Sub

    End Sub

    Public Overrides Sub Translate()

        cmdCancel.Text = LoadResString(3)
        cmdOK.Text = LoadResString(1)

        lblKonto.Text = LoadResString(57)
        Me.Text = LoadResString("frmKontoVal_Title")


    End Sub


    Private Sub InitUltraComboKonto()

        '** ser till så att kolumnrubriken visas rätt och att kolumnen har en lämplig bredd

        If ultraComboKonto.DataSource Is Nothing Then Exit Sub

        ' These column keys must match the names in the SELECT list.
        ultraComboKonto.DisplayLayout.Bands(0).Columns("ExternNo").Header.Caption = LoadResString(553)

        ultraComboKonto.DisplayLayout.Bands(0).Columns("AccountName").Header.Caption = LoadResString(1923)
        ultraComboKonto.DisplayLayout.Bands(0).Columns("AccountName").Width = 200


    End Sub

    ''' <summary>
    ''' OleDbDataAdapter.Fill copies the ADO recordset's rows into a new table named "Table1".
    ''' </summary>
    Private Function GetDataTable(ByRef rs As ADODB.Recordset) As DataTable

        Dim das As OleDbDataAdapter
        Dim dt As DataTable


        das = New OleDbDataAdapter
        dt = New DataTable("Table1")

        das.Fill(dt, rs)

        Return dt


    End Function
End Class
End Namespace
