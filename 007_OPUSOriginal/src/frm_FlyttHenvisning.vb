' Lets the user move one journal line of the current patient so that it sits just before another
' line. On load, GetData queries the Journal rows, puts the line whose ID equals the ID field into
' the source labels and lists the others in the grid. Selecting a grid row copies its date and
' text into the target labels. cmdMove then rewrites the moved line's date to one second before
' the target's date and adds a prefix to its text. ID, oKode and Status must be set before the
' form loads, because Load runs GetData.
Option Strict Off
Option Explicit On
Imports OPUS.Original
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Namespace Global.OPUS.Original
Partial Friend Class frm_FlyttHenvisning
    Inherits OPUS.UI.General.frmBase

    Private Enum Col
        JrID = 0
        JrDate = 1
        JrText = 2
        JrDateFullDate = 3
    End Enum

    ''' <summary>
    ''' Shared instance behind DefInstance. It is created again on demand once the form has been
    ''' disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frm_FlyttHenvisning
    Private Shared m_InitializingDefInstance As Boolean

	''' <summary>
	''' When this equals 22150, GetData lists all non-'P' rows of the patient with no date window
	''' and no code exclusion.
	''' </summary>
	Public oKode As Integer
	''' <summary>
	''' Journal ID of the line being moved. GetData matches rows against it and cmdMove updates it.
	''' </summary>
	Public ID As Integer

    Private bLoaded As Boolean
    Private arrGrid1 As New OPUS.Rome.Service.OPUSXarrayDB
    Private arrGrid2 As New OPUS.Rome.Service.OPUSXarrayDB
	Private Dato1 As Date
    Private Dato2 As Date
    Private rs As  ADODB.Recordset
    Private _status As String

    Public Shared Property DefInstance() As frm_FlyttHenvisning
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frm_FlyttHenvisning()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frm_FlyttHenvisning)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdMove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMove.Click

        On Error GoTo feil

        Dim NewText As String
        Dim Node1, Screen As String

        ' Both dates come from GetData and the grid selection. If either is empty, no source row
        ' was found or no target row was chosen.
        If lblDato1.Text = "" Or lblDato2.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(2951))
            Exit Sub
        End If

        If UserMessage.ShowQuestion(Me, LoadResString(2952)) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Dim Dato1 As String = lblDato1.Text
        Dim jID As String = ID
        ' Subtracting one second places the line just before the target when rows are sorted by
        ' Dato. For example, a target of 14:30:00 gives 14:29:59.
        Dim NyDato As String = DateAdd(Microsoft.VisualBasic.DateInterval.Second, -1, CDate(lblDato2.Text))
        NewText = LoadResString(2953) & lblTekst1.Text
        ' NyDato is split into a short date and a long time for sqlDato. Apostrophes in the text
        ' are doubled so it stays one SQL literal.
        Dim sqlStr As String = "UPDATE Journal" & _
                   " SET Dato = " & sqlDato(CDate(Format(NyDato, "Short Date")), False, Format(NyDato, "Long Time")) & _
                   ", Tekst = '" & Replace(NewText, "'", "''") & "'" & _
                   " WHERE ID = " & jID
        sqlExecute(sqlStr, 0, True)

        ' The form closes only after a successful update. On an error, VisErr reports it and the
        ' form stays open.
        Me.Close()
        Exit Sub

feil:
        VisErr("frm_FlyttHenvisning, cmdMove_Click")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' GetData reads this to choose its query branch, so it must be set before the form loads.
    ''' </summary>
    Public Property Status() As String
        Get
            Return _status
        End Get
        Set(ByVal value As String)
            _status = value
        End Set
    End Property

    Private Sub GetData()
        Dim rsAdo As ADODB.Recordset
        Dim sqlStr As String
        Dim ds As New DataSet
        Dim row As DataRow

        On Error GoTo feil

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Stays False until the grid and labels are filled.
        bLoaded = False

        ' By default the query window is today, from one second past midnight up to 23:59:59.
        Dim FromDate As String = sqlDato(Today, False, "00:00:01")
        Dim ToDate As String = sqlDato(Today, False, "23:59:59")

        ' With OpusLang = 1 the window starts in 1901, so all earlier lines up to tonight are
        ' listed.
        If OpusLang = 1 Then
            FromDate = sqlDato(New DateTime(1901, 1, 1), False, "00:00:01")
        End If

        ' These codes are excluded in both date-bounded queries, but not in the oKode 22150
        ' branch.
        Dim notInList As String = "(" & 22000 & "," & 2200 & "," & 2000 & "," & 2100 & "," & 2300 & ")"

        If oKode = 22150 Then
            sqlStr = "Select dato, tekst, ID, Status, Kode From Journal Where PID=" & GLBPID & _
                "  And Status <> 'P' Order by Dato"
        ElseIf Status = "P" Then
            sqlStr = "SELECT dato, tekst, ID, Status, Kode FROM Journal WHERE PID=" & GLBPID & _
                " AND Kode NOT IN " & notInList & "  AND Status = '" & Status & "' AND Dato BETWEEN " & FromDate & " AND " & ToDate & " ORDER BY Dato"
        Else
            sqlStr = "SELECT dato, tekst, ID, Status, Kode FROM Journal WHERE PID=" & GLBPID & _
                " AND Kode NOT IN " & notInList & "  AND Status <> 'P' AND Dato BETWEEN " & FromDate & " AND " & ToDate & " ORDER BY Dato"
        End If

        rsAdo = New ADODB.Recordset
        rsAdo.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' Detaches the recordset from the connection before its rows are read.
        rsAdo.ActiveConnection = Nothing

        ds.Tables.Add("Journal")
        ds.Tables("Journal").Columns.Add("ID")
        ds.Tables("Journal").Columns.Add("Datum")
        ds.Tables("Journal").Columns.Add("Text")

        If Not rsAdo.EOF Then
            Do Until rsAdo.EOF
                ' Rows that fail the permission check appear in neither the labels nor the grid,
                ' even when they are the moved line.
                If HasPermissionToViewRow(CInt(rsAdo.Fields("Kode").Value), CStr(rsAdo.Fields("Status").Value)) Then
                    If IkkeNullTall(rsAdo.Fields("ID").Value) = ID Then
                        lblDato1.Text = IkkeNullDato(rsAdo.Fields("Dato").Value)
                        lblTekst1.Text = IkkeNull(rsAdo.Fields("Tekst").Value)
                    Else
                        row = ds.Tables("Journal").NewRow()
                        row("ID") = CStr(IkkeNullTall(rsAdo.Fields("ID").Value))
                        row("Datum") = CStr(IkkeNullDato(rsAdo.Fields("Dato").Value))
                        row("Text") = CStr(IkkeNull(rsAdo.Fields("Tekst").Value))
                        ds.Tables("Journal").Rows.Add(row)
                    End If
                End If
                rsAdo.MoveNext()
            Loop
        End If

        If ds.Tables("Journal").Rows.Count > 0 Then
            ' Binding and selecting the last row raises SelectionChanged, which fills the target
            ' labels with the latest line as the default.
            DataGridView1.DataSource = ds.Tables("Journal")
            DataGridView1.Columns("ID").Visible = False
            DataGridView1.Columns("Datum").Width = 110
            DataGridView1.Columns("Text").Width = 400
            DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.RowCount - 1
            DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
        Else
            ' With no other line in the window there is nothing to move before, so the form
            ' closes.
            MessageBox.Show("Linjer kan bare flyttes innenfor samme dato. Det finnes ingen flere registreringer på dagens dato, linjen kan derfor ikke flyttes.")
            Me.Close()
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

        rsAdo.Close()
        rsAdo = Nothing

        ' Lets pending grid events run before bLoaded is set.
        System.Windows.Forms.Application.DoEvents()
        bLoaded = True
        Exit Sub

feil:
        VisErr("frm_FlyttHenvisning, GetData")
        Err.Clear()

    End Sub

    Private Sub frm_FlyttHenvisning_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo feil

        Translate()

        Call GetData()

        Exit Sub
feil:
        VisErr("frm_FlyttHenvisning, Form_Load")
        Err.Clear()
    End Sub



    Private Sub Translate()
        Me.cmdClose.Text = LoadResString(4)
        Me.cmdMove.Text = LoadResString(2955)
        Me.Label4.Text = LoadResString(2956)
        Me.Label3.Text = LoadResString(2957)
        Me.Label1.Text = LoadResString(2959)
        Me.Text = LoadResString(2962)
    End Sub

    ''' <summary>
    ''' Uses the row of the first selected cell. The labels filled here are the values cmdMove
    ''' reads.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.SelectedCells.Count > 0 Then
            Dim RowIndex = DataGridView1.SelectedCells(0).RowIndex
            lblDato2.Text = CStr(DataGridView1.Rows(RowIndex).Cells("Datum").Value)
            lblTekst2.Text = CStr(DataGridView1.Rows(RowIndex).Cells("Text").Value)
        End If
    End Sub

    ''' <summary>
    ''' Every row is visible by default. Only the three listed status and code pairs need a read
    ''' permission, and status is compared case-insensitively, so "psd" with code 12700 is checked
    ''' like "PSD".
    ''' </summary>
    Private Function HasPermissionToViewRow(ByVal kode As Integer, ByVal status As String) As Boolean
        Dim hasPermission = True

        If status.Equals("PSD", StringComparison.InvariantCultureIgnoreCase) AndAlso kode = 12700 Then
            hasPermission = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, Main.Entity.PasientSamtale, Main.Permission.Read)
        ElseIf status.Equals("PSP", StringComparison.InvariantCultureIgnoreCase) AndAlso kode = 29500 Then
            hasPermission = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, Main.Entity.PasientProsedyre, Main.Permission.Read)
        ElseIf status.Equals("PSU", StringComparison.InvariantCultureIgnoreCase) AndAlso kode = 29500 Then
            hasPermission = PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, Main.Entity.PasientUndersokelse, Main.Permission.Read)
        End If

        Return hasPermission
    End Function


End Class
End Namespace
