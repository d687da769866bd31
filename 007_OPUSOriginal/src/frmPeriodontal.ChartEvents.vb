' Handles events for the periodontal chart form. Entering either jaw chart calls ParodSetFocus,
' and error events from VisualTeeth1 and ParodGraph1 show a message box between two
' SetFormOnTopStatus calls. PerioCol's delete, insert and update notifications pass to
' objUOPeriodontal.ActionHandle with codes 3, 4 and 5 plus the record ID. cmdNext and cmdPrevious
' move intMarkTooth through a fixed tooth sequence, then redraw with ShowToothHistory(False).
Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents txtSpeech As System.Windows.Forms.TextBox
    Public WithEvents TabStrip1 As System.Windows.Forms.TabControl
    Public WithEvents TabStrip2 As System.Windows.Forms.TabControl
    Public WithEvents rtb As System.Windows.Forms.RichTextBox
    Public WithEvents cmdGetText As System.Windows.Forms.Button
    Public WithEvents Teeth1 As Teeth
    Public WithEvents _ChartJaw_0 As Parod.ChartControl
    Public WithEvents _ChartJaw_1 As Parod.ChartControl
    Public WithEvents VisualTeeth1 As VisualTeeth
    Public WithEvents ParodGraph1 As ParodGraph
#End Region
    Private WithEvents objPreDef As clsUOPreDefText
    Private WithEvents PerioCol As BPerios

    Private Sub ChartJaw0_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _ChartJaw_0.Enter
        ParodSetFocus()
    End Sub
    Private Sub ChartJaw1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _ChartJaw_1.Enter
        ParodSetFocus()
    End Sub
    Private Sub ParodGraph1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ParodGraph1.Enter
    End Sub

    Private Sub VisualTeeth1_ActiveXControlError(ByVal eventSender As System.Object, ByVal eventArgs As VisualTeeth.ActiveXControlErrorEventArgs) Handles VisualTeeth1.ActiveXControlError
        Dim bolFormOnTop As Boolean 
        ' bolFormOnTop is still its default False here, so the first call passes False before the
        ' box and the second passes True after it.
        Call SetFormOnTopStatus(bolFormOnTop)
        ' The procedure and control names come from the event args, but the description is read
        ' from the current Err object.
        Call MsgBox(eventArgs.strActiveXControl & " " & eventArgs.strProcedureName & vbCrLf & Err.Description)
        bolFormOnTop =true
        Call SetFormOnTopStatus(bolFormOnTop)
    End Sub

    Private Sub ParodGraph1_ActiveXControlError(ByVal eventSender As System.Object, ByVal eventArgs As ParodGraph.ActiveXControlErrorEventArgs) Handles ParodGraph1.ActiveXControlError
        Dim bolFormOnTop As Boolean 
        Call SetFormOnTopStatus(bolFormOnTop)
        Call MsgBox(eventArgs.strActiveXControl & " " & eventArgs.strProcedureName & vbCrLf & Err.Description)
        bolFormOnTop =true
        Call SetFormOnTopStatus(bolFormOnTop)
    End Sub
    ''' <summary>
    ''' The action code tells ActionHandle which change happened: 3 for deleted, 4 for inserted, 5
    ''' for updated, each with the affected record ID.
    ''' </summary>
    Private Sub PerioCol_PerioDeleted(ByVal lngPerioID As Integer) Handles PerioCol.PerioDeleted
        Call objUOPeriodontal.ActionHandle(3, lngPerioID)
    End Sub
    Private Sub PerioCol_PerioInserted(ByVal lngPerioID As Integer) Handles PerioCol.PerioInserted
        Call objUOPeriodontal.ActionHandle(4, lngPerioID)
    End Sub
    Private Sub PerioCol_PerioUpdated(ByVal lngPerioID As Integer) Handles PerioCol.PerioUpdated
        Call objUOPeriodontal.ActionHandle(5, lngPerioID)
    End Sub


    ''' <summary>
    ''' Calling the base first raises Shown to its handlers, so the logger marks the feature ended
    ''' only after they have run.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        Call BusinessLogic.PerformanceLogger.Instance.FeatureEnded("OnShown")
    End Sub




    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        On Error GoTo ErrorHandler
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        ' The walk goes 18 down to 11, 21 up to 28, 48 down to 41, 31 up to 38, then wraps to 18;
        ' 0 (nothing marked) starts at 18.
        Select Case intMarkTooth
            Case 0
                intMarkTooth = 18
            Case 11
                intMarkTooth = 21
            Case 28
                intMarkTooth = 48
            Case 41
                intMarkTooth = 31
            Case 38
                intMarkTooth = 18
            Case Else
                ' Within the counted-down runs 12–18 and 42–48 the number drops (15 becomes 14);
                ' elsewhere it rises (25 becomes 26).
                If (intMarkTooth > 11 And intMarkTooth < 19) Or (intMarkTooth > 41 And intMarkTooth < 49) Then
                    intMarkTooth = intMarkTooth - 1
                Else
                    intMarkTooth = intMarkTooth + 1
                End If
        End Select
        ' On success the cursor is reset after the history is shown; Exit Sub keeps the success path out
        ' of ErrorHandler.
        ShowToothHistory( False)
        Me.Cursor = Windows.Forms.Cursors.Default
        Exit Sub
' Restores the cursor so a failure does not leave the wait cursor showing, then reports the error
' with the procedure name.
ErrorHandler:
        Me.Cursor = Windows.Forms.Cursors.Default
        Call ShowMessage(Err, "cmdNext_click")
    End Sub

    Private Sub cmdPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevious.Click
        On Error GoTo ErrorHandler
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        ' Exactly reverses cmdNext: 18 to 38, 21 to 11, 48 to 28, 31 to 41; 0 also starts at 18.
        Select Case intMarkTooth
            Case 0
                intMarkTooth = 18
            Case 18
                intMarkTooth = 38
            Case 21
                intMarkTooth = 11
            Case 48
                intMarkTooth = 28
            Case 31
                intMarkTooth = 41
            Case Else
                ' Runs 11–17 and 41–47 now count up (17 becomes 18), and the others count down (38
                ' becomes 37), undoing cmdNext's step.
                If (intMarkTooth > 10 And intMarkTooth < 18) Or (intMarkTooth > 40 And intMarkTooth < 48) Then
                    intMarkTooth = intMarkTooth + 1
                Else
                    intMarkTooth = intMarkTooth - 1
                End If
        End Select

        ShowToothHistory( False)
        Me.Cursor = Windows.Forms.Cursors.Default
        Exit Sub

ErrorHandler:
        Me.Cursor = Windows.Forms.Cursors.Default
        Call ShowMessage(Err, "cmdPrevious_click")
    End Sub
End Class
