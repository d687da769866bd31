' Event handlers for the grids SS and SS2 and their nearby controls: row selection, deletion,
' context menu, double-click actions, the queue date picker and cell tooltips. The field
' selectedSSRow is the shared state: the selection and right-click handlers set it to the row's
' lnkKPID, or 0 when nothing usable is selected, and cmdDelete_Click reads it and resets it. After
' a delete, the grids and the print data are rebuilt through SettGrid1, SettGrid2 and SettPrintDS.
' The double-click, context-menu and change-menu paths end in cmdEdit_Click, unless a recall cell
' was double-clicked.
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports System.data.sqlclient
Imports System.Math
Imports OPUS.Data
Imports System.Windows.Forms.DataVisualization.Charting
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.Data.lnkParameterPersonValue
Imports OPUS.Kassa
Imports OPUS.Data.Parameterization
Imports OPUS.AR.Report.Design
Imports OPUS.UI
Imports OPUS.BusinessLogic.Coordinators.Views
Imports OPUS.Data.Parameterization.lnkParameterPersonValue
Imports System.Linq
Imports OPUS.Global



Partial Public Class frm_StatusAjour
    Inherits System.Windows.Forms.Form

    Public WithEvents txtID As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Deletes the lnkKlinikPasient row whose lnkKPID is in selectedSSRow, where 0 means no row is
    ''' selected.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim sSQL As String
        Dim affected As Integer

        If selectedSSRow = 0 Then
            MsgBox(LoadResString("frm_StatusAjour_msgBoxSelectRow"), MsgBoxStyle.Information)
            Return
        End If

        If MsgBox(LoadResString("frm_StatusAjour_msgBoxDeleteRow"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

            ' The journal entry is written before the DELETE runs, so it is made even if the
            ' delete affects no rows.
            SkrivJournal(3)

            sSQL = "DELETE FROM lnkKlinikPasient WHERE lnkKPID = " & CStr(selectedSSRow)
            sqlExecute(sSQL, affected, True)

            ' The selection is reset before the grids are rebuilt, so a later delete cannot reuse
            ' the removed ID.
            selectedSSRow = 0
            SS.ClearSelection()

            SettGrid1()
            ' SettGrid2 is skipped when pubCID equals either of the two listed values; SettGrid1
            ' and SettPrintDS always run.
            If Not pubCID = 368499 And Not pubCID = 686952 Then SettGrid2()
            SettPrintDS()
        End If

        ' This runs whether or not the user confirmed the delete.
        txtID.Text = CStr(0)
    End Sub

    Private Sub SS_SelectionChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles SS.SelectionChanged
        ' A DBNull lnkKPID, such as on a row with no stored ID, maps to 0, so delete treats it as
        ' no selection.
        If Not SS.CurrentRow Is Nothing Then
            If Not IsDBNull(SS.CurrentRow.Cells("lnkKPID").Value) Then
                selectedSSRow = CInt(SS.CurrentRow.Cells("lnkKPID").Value)
            Else
                selectedSSRow = 0
            End If
        End If
    End Sub

    Private Sub CustomerChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)

        HentData()

    End Sub

    ''' <summary>
    ''' A double-click on a data cell in the NRecall column posts a request to open the recall view.
    ''' Any other cell, including header cells (RowIndex -1), goes to the edit handler.
    ''' </summary>
    Private Sub SS_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles SS.CellDoubleClick
        Dim recallColumn As Integer = SS.Columns("NRecall").Index()

        If e.ColumnIndex = recallColumn AndAlso e.RowIndex > -1 AndAlso TypeOf sender.CurrentCell Is DataGridViewTextBoxCell Then
            Dim clientArea As New Rectangle(1, 1, 1536, 1024)
            Dim args As New OpenRecallEventArgs()
            ' The patient comes from the globally active customer, not from the clicked row.
            args.PatientID = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.ActorID
            args.RectangleClient = clientArea

            MessageBroker.Instance().PostMessage(Me, args, MessageQueues.Main)
        Else
            cmdEdit_Click(sender, e)
        End If
    End Sub

    Private Sub dtpQueueDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpQueueDate.ValueChanged
        If Not OPUS.Global.OpusGlobal.Instance().IsKI Then
            ' When the instance is not KI, the date snaps to the first of its month. For example,
            ' the 17th gives AddDays(-16), which is the 1st. The change this causes re-enters the
            ' handler with Day = 1, which adds zero days.
            dtpQueueDate.Value = dtpQueueDate.Value.AddDays(-1 * dtpQueueDate.Value.Day + 1)
        End If
    End Sub

    Private Sub SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAnsBeh.SelectedIndexChanged, cboHGruppe.SelectedIndexChanged, cboUGruppe.SelectedIndexChanged, cboUGruppe2.SelectedIndexChanged, cboUGruppe3.SelectedIndexChanged, cboStatus.SelectedIndexChanged, cboBehGruppe.SelectedIndexChanged, cboBeh.SelectedIndexChanged, cboPR.SelectedIndexChanged
        UpdateRegDate()
    End Sub

    Private Sub UpdateRegDate()
    End Sub

    Private Sub SS_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mnuRightClick.Show(CType(sender, OpusDataGridView), New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub mnuChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChange.Click
        cmdEdit_Click(sender, e)
    End Sub

    Private Sub SS_CellMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles SS.CellMouseUp
        ' The row under the pointer is selected and recorded first, so menu actions such as
        ' mnuChange work on the clicked row rather than the old selection.
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso e.RowIndex > -1 Then
            SS.Rows(e.RowIndex).Selected = True
            If Not IsDBNull(SS.Rows(e.RowIndex).Cells("lnkKPID").Value) Then
                selectedSSRow = CInt(SS.Rows(e.RowIndex).Cells("lnkKPID").Value)
            Else
                selectedSSRow = 0
            End If
            ' MousePosition is in screen coordinates and is converted to form coordinates, because
            ' the menu is shown relative to Me.
            mnuRightClick.Show(Me, Me.PointToClient(MousePosition))
        End If
    End Sub

    Sub SS_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles SS.CellFormatting
        ' Only when the instance is KI, a cell in the NAvtale column gets a tooltip built from
        ' that row's PID and KID. Both IDs are read for every formatted cell, even cells in other
        ' columns.
        If OpusGlobal.Instance.IsKI Then
            Dim PID As Integer = SS.Rows(e.RowIndex).Cells(SS.Columns("PID").Index).Value
            Dim KID As Integer = SS.Rows(e.RowIndex).Cells(SS.Columns("KID").Index).Value

            If e.ColumnIndex = SS.Columns("NAvtale").Index AndAlso Not e.Value Is Nothing Then
                SS.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = FinnNAvtaleReturnAll(PID, KID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as SS_CellFormatting, but for SS2, using its SS2_PID, SS2_KID and NAvtale2 columns.
    ''' </summary>
    Sub SS2_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles SS2.CellFormatting
        If OpusGlobal.Instance.IsKI Then
            Dim PID As Integer = SS2.Rows(e.RowIndex).Cells(SS2.Columns("SS2_PID").Index).Value
            Dim KID As Integer = SS2.Rows(e.RowIndex).Cells(SS2.Columns("SS2_KID").Index).Value

            If e.ColumnIndex = SS2.Columns("NAvtale2").Index AndAlso Not e.Value Is Nothing Then
                SS2.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = FinnNAvtaleReturnAll(PID, KID)
            End If
        End If
    End Sub
End Class
