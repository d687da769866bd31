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
        ' bolFormOnTop is False as declared, so the on-top status is switched off before the
        ' message box and set to True only after it closes.
        Dim bolFormOnTop As Boolean 
        Call SetFormOnTopStatus(bolFormOnTop)
        Call MsgBox(eventArgs.strActiveXControl & " " & eventArgs.strProcedureName & vbCrLf & Err.Description)
        bolFormOnTop =true
        Call SetFormOnTopStatus(bolFormOnTop)
    End Sub

    Private Sub ParodGraph1_ActiveXControlError(ByVal eventSender As System.Object, ByVal eventArgs As ParodGraph.ActiveXControlErrorEventArgs) Handles ParodGraph1.ActiveXControlError
        ' Same on-top handling as the VisualTeeth1 handler.
        Dim bolFormOnTop As Boolean 
        Call SetFormOnTopStatus(bolFormOnTop)
        Call MsgBox(eventArgs.strActiveXControl & " " & eventArgs.strProcedureName & vbCrLf & Err.Description)
        bolFormOnTop =true
        Call SetFormOnTopStatus(bolFormOnTop)
    End Sub
    Private Sub PerioCol_PerioDeleted(ByVal lngPerioID As Integer) Handles PerioCol.PerioDeleted
        ' Each collection event passes its own action code, 3 delete, 4 insert, 5 update, with the
        ' record ID.
        Call objUOPeriodontal.ActionHandle(3, lngPerioID)
    End Sub
    Private Sub PerioCol_PerioInserted(ByVal lngPerioID As Integer) Handles PerioCol.PerioInserted
        Call objUOPeriodontal.ActionHandle(4, lngPerioID)
    End Sub
    Private Sub PerioCol_PerioUpdated(ByVal lngPerioID As Integer) Handles PerioCol.PerioUpdated
        Call objUOPeriodontal.ActionHandle(5, lngPerioID)
    End Sub


    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        ' The base call raises Shown first, so the feature timing ends after its handlers have
        ' run.
        MyBase.OnShown(e)
        Call BusinessLogic.PerformanceLogger.Instance.FeatureEnded("OnShown")
    End Sub



End Class
