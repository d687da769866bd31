Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' A new journal line (InitNyJrLn) as the record's menu starts it (mnuExSuperfluousTooth: code 29860, a tooth-level code):
' the marked tooth becomes the line editor's tooth choice, the editor opens for the code, and the marks are cleared after;
' and as the status panel starts it: its finance menu, and a treatment chosen for the teeth marked on its chart.
Public Class JournalNewLineTests

    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub MenuItemOpensTheLineEditorForTheMarkedTooth()
        Dim code As Short, teeth As String() = Nothing
        WithRecord(Sub(j)
                       JOURNAL1.TArr(18, 1) = True
                       OnLineEditor(Sub(l)
                                        code = l.GrpCode
                                        teeth = ToothChoices(l)
                                    End Sub, Sub() j.mnuExSuperfluousTooth.PerformClick())
                       Assert.False(JOURNAL1.TArr(18, 1), "the marks are cleared once the line is done")
                   End Sub)
        Assert.Equal(29860S, code)
        Assert.Single(teeth)
        Assert.StartsWith("18", teeth(0))
        Assert.EndsWith("/20000", teeth(0)) ' surface 1 of 5 marked
    End Sub

    ' The status panel's finance menu (economy mode), its fee entry: a line of code 2500 (oKodeGebyr) with 3 in CodeX.
    <Fact>
    Public Sub PanelFeeEntryOpensTheLineEditorForAFee()
        Dim code As Short, codeX As Short
        WithRecord(Sub(j)
                       Dim fee = DirectCast(GetType(OPUS.UI.Components.RecordGraphicsPanel).GetField("toolStripMenuItemGebyr", Flags).GetValue(j.JournalStatus1), ToolStripMenuItem)
                       OnLineEditor(Sub(l)
                                        code = l.GrpCode
                                        codeX = l.GrpCodeX
                                    End Sub, Sub() fee.PerformClick())
                   End Sub)
        Assert.Equal(2500S, code)
        Assert.Equal(3S, codeX)
    End Sub

    ' A surface marked in the status panel's chart (an incisal surface of tooth 46, raised through the chart as its hit test
    ' raises it) and a surface-level treatment chosen in the panel (29600): the line editor opens with the marked tooth.
    <Fact>
    Public Sub PanelSurfaceMarkReachesTheLineEditorsTooth()
        Dim teeth As String() = {}
        WithRecord(Sub(j)
                       j.JournalStatus1.RecordGraphics.FireSurfaceClickedEvent(New OPUS.UI.Components.SurfaceClickedEventArgs(46, OPUS.UI.Components.JournalUtils.MapSurfaceTypeToOldSurfaceNumber(46, OPUS.BusinessLogic.Enums.SurfaceTypes.Incisal), OPUS.BusinessLogic.Enums.SurfaceTypes.Incisal, True))
                       OnLineEditor(Sub(l) teeth = ToothChoices(l), Sub() ChoosePlanned(j, "Planned1", "29600"))
                   End Sub)
        Assert.Single(teeth)
        Assert.StartsWith("46", teeth(0))
        Assert.EndsWith("/20000", teeth(0)) ' surface 1 of 5 marked
    End Sub

    ' A whole-tooth code (root filling 24400) chosen with a surface clicked on the chart: the panel hands the marks on as one
    ' per tooth, and the line editor opens for the code with that tooth (no longer the panel's error box, and no line).
    <Fact>
    Public Sub PanelWholeToothCodeWithMarksOpensTheLineEditor()
        Dim code As Short, teeth As String() = {}
        WithRecord(Sub(j)
                       Dim chart = j.JournalStatus1.RecordGraphics.PictureBox2
                       GetType(Control).GetMethod("OnMouseDown", Flags).Invoke(chart, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 111, 216, 0)}) ' 46's occlusal
                       OnLineEditor(Sub(l)
                                        code = l.GrpCode
                                        teeth = ToothChoices(l)
                                    End Sub, Sub() ChoosePlanned(j, "Planned2", "24400"))
                   End Sub)
        Assert.Equal(24400S, code)
        Assert.Single(teeth)
        Assert.StartsWith("46", teeth(0))
    End Sub

    ' A surface clicked on the status panel's chart (46's occlusal, a mouse-down as the chart's hit test takes it) and a
    ' filling chosen in the panel (amalgam 29600): the line editor opens with the tooth and the surface's old number (3).
    <Fact>
    Public Sub PanelChartClickAndFillingOpenTheLineEditorWithToothAndSurface()
        Dim teeth As String() = {}
        WithRecord(Sub(j)
                       Dim chart = j.JournalStatus1.RecordGraphics.PictureBox2
                       GetType(Control).GetMethod("OnMouseDown", Flags).Invoke(chart, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 111, 216, 0)})
                       OnLineEditor(Sub(l) teeth = ToothChoices(l), Sub() ChoosePlanned(j, "Planned1", "29600"))
                   End Sub)
        Assert.Single(teeth)
        Assert.StartsWith("46", teeth(0))
        Assert.EndsWith("/00200", teeth(0))
    End Sub

    ' The line editor's tooth choices as "name/old surface string".
    Private Shared Function ToothChoices(ByVal l As frmJrLinje) As String()
        Return l.cboTn.Items.Cast(Of Object)().Select(Function(x) CStr(x.GetType().GetProperty("Displayedname").GetValue(x)) & "/" & CStr(x.GetType().GetProperty("OldSurfaceString").GetValue(x))).ToArray()
    End Function

    ' An item of the status panel's planned bar clicked, as the bar's ItemClick reaches the panel.
    Private Shared Sub ChoosePlanned(ByVal j As Journal, ByVal group As String, ByVal key As String)
        Dim bar = DirectCast(GetType(OPUS.UI.Components.RecordGraphicsPanel).GetField("plannedExplorerBar", Flags).GetValue(j.JournalStatus1), Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar)
        Dim item = bar.Groups(group).Items(key)
        bar.ActiveItem = item
        GetType(OPUS.UI.Components.RecordGraphicsPanel).GetMethod("leftExplorerBar_ItemClick", Flags, Nothing, {GetType(Object), GetType(Infragistics.Win.UltraWinExplorerBar.ItemEventArgs)}, Nothing).Invoke(j.JournalStatus1, New Object() {bar, New Infragistics.Win.UltraWinExplorerBar.ItemEventArgs(item)})
    End Sub

    ' The record behind the login: settings, employee, clinic and combo lists (none), as the line editor's tests set them.
    Friend Shared Sub WithRecord(ByVal body As Action(Of Journal))
        Dim settings As New DataSet()
        settings.Tables.Add("Setting")
        GetType(OPUS.Global.OpusSetting).GetField("_dsSetting", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, settings)
        Dim og = OPUS.Global.OpusGlobal.Instance()
        Dim employee = CType(FormatterServices.GetUninitializedObject(GetType(OPUS.Global.EmployeeHandler)), OPUS.Global.EmployeeHandler)
        employee.Data = New OPUS.Data.Main.Employee()
        og.ActiveEmployeeHandler = employee
        Dim business = CType(FormatterServices.GetUninitializedObject(GetType(OPUS.Global.BusinessHandler)), OPUS.Global.BusinessHandler)
        business.Data = New OPUS.Data.Main.Business()
        og.ActiveBusinessHandler = business
        GetType(OPUS.Global.OpusGlobal).GetField("_dsControlFiller", Flags).SetValue(og, New OPUS.Data.Main.DSControlFiller())
        Try
            Using j As New Journal(New Size(800, 600))
                Journal.DefInstance = j
                j.InitializeNoShow()
                GetType(Journal).GetField("_recordSettings", Flags).SetValue(j, RecordSettingsOff()) ' what the main window's load reads
                JOURNAL1.InitierJournalReg()
                body(j)
                Journal.DefInstance = Nothing
            End Using
        Finally
            og.ActiveEmployeeHandler = Nothing
            og.ActiveBusinessHandler = Nothing
            GetType(OPUS.Global.OpusGlobal).GetField("_dsControlFiller", Flags).SetValue(og, Nothing)
            OPUS.Global.OpusSetting.Reset()
        End Try
    End Sub

    ' Starts a new line and reads the line editor it opens (modal), then closes it and the load's server errors.
    Private Shared Sub OnLineEditor(ByVal read As Action(Of frmJrLinje), ByVal start As Action)
        Dim editor As Form = Nothing
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal AndAlso TypeOf f Is frmJrLinje Then
                                           editor = f
                                           read(DirectCast(f, frmJrLinje))
                                       End If
                                       If f.Modal Then f.Close()
                                   Next
                               End Sub
            t.Start()
            start()
        End Using
        editor?.Dispose() ' a closed dialog stays undisposed
    End Sub

    ' The record settings (group 5000) the new line reads, both off: no documentation alert, no separate diagnosis window.
    Private Shared Function RecordSettingsOff() As OPUS.General.GroupSetting
        Dim t As New DataTable("Setting")
        For Each c As String In {"SettingId", "SettingGroupCode", "SettingDataType", "DefaultValue", "Description"}
            t.Columns.Add(c)
        Next
        t.Columns.Add("SettingCode", GetType(Byte))
        t.Columns.Add("SettingType", GetType(Short))
        Dim group As New OPUS.General.GroupSetting()
        For Each code In {OPUS.Main.RecordSettings.DocAlertNyJrLn, OPUS.Main.RecordSettings.ShowDocLineSepWin}
            group.Add(New OPUS.General.Setting(t.Rows.Add(0, 5000, "Boolean", "False", "", CByte(code), 5S)))
        Next
        Return group
    End Function

End Class
