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

    Private Shared m_vb6FormDefInstance As frm_FlyttHenvisning
    Private Shared m_InitializingDefInstance As Boolean

	Public oKode As Integer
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

        ' Errors are reported and cleared, and the dialog stays open.
        On Error GoTo feil

        Dim NewText As String
        Dim Node1, Screen As String

        ' lblDato1 is filled only when the query returns the referral's own ID. lblDato2 is filled
        ' only by a grid selection. Both are needed before anything is written.
        If lblDato1.Text = "" Or lblDato2.Text = "" Then
            UserMessage.ShowWarning(Me, LoadResString(2951))
            Exit Sub
        End If

        If UserMessage.ShowQuestion(Me, LoadResString(2952)) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Dim Dato1 As String = lblDato1.Text
        Dim jID As String = ID
        ' Moving the referral to one second before the chosen line makes it sort directly ahead of
        ' it, since the lists order by Dato. Example: target 10:15:00 gives 10:14:59.
        Dim NyDato As String = DateAdd(Microsoft.VisualBasic.DateInterval.Second, -1, CDate(lblDato2.Text))
        ' The stored text becomes the resource prefix followed by the referral's current text.
        NewText = LoadResString(2953) & lblTekst1.Text
        ' The new date is split into short date and long time parts for sqlDato. Apostrophes are
        ' doubled so the text stays inside the SQL string literal.
        Dim sqlStr As String = "UPDATE Journal" & _
                   " SET Dato = " & sqlDato(CDate(Format(NyDato, "Short Date")), False, Format(NyDato, "Long Time")) & _
                   ", Tekst = '" & Replace(NewText, "'", "''") & "'" & _
                   " WHERE ID = " & jID
        sqlExecute(sqlStr, 0, True)

        Me.Close()
        Exit Sub

feil:
        VisErr("frm_FlyttHenvisning, cmdMove_Click")
        Err.Clear()

    End Sub

    Public Property Status() As String
        Get
            Return _status
        End Get
        Set(ByVal value As String)
            _status = value
        End Set
    End Property



    Private Sub Translate()
        Me.cmdClose.Text = LoadResString(4)
        Me.cmdMove.Text = LoadResString(2955)
        Me.Label4.Text = LoadResString(2956)
        Me.Label3.Text = LoadResString(2957)
        Me.Label1.Text = LoadResString(2959)
        Me.Text = LoadResString(2962)
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.SelectedCells.Count > 0 Then
            ' MultiSelect is off and whole rows are selected, so the first selected cell
            ' identifies the row.
            Dim RowIndex = DataGridView1.SelectedCells(0).RowIndex
            lblDato2.Text = CStr(DataGridView1.Rows(RowIndex).Cells("Datum").Value)
            lblTekst2.Text = CStr(DataGridView1.Rows(RowIndex).Cells("Text").Value)
        End If
    End Sub


End Class
End Namespace
