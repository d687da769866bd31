Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The record grid's right click (ShowRightClickMenu -> VisPopup) on a line of the journal record set: the clicked column's
' menu (the line's files, the status colours), a printout line's report menu, else the row menu with the items the line
' allows. Mono's menu runs its own loop until it closes: each menu of the record that shows is noted with its visible
' items, the item asked for is chosen, and the menu closed.
Public Class JournalRowMenuTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub StatusColumnShowsTheColourMenu()
        Dim shown = RightClick(Line(1100), Function() JOURNAL1.SSCol.Status)
        Assert.Equal("mnuStatusColor", Assert.Single(shown).Key)
        Assert.Contains("StatusColorRed", shown(0).Value)
    End Sub

    ' A printout line (22450) anywhere but the Files and Status columns: its report menu, to open or remove the report.
    <Fact>
    Public Sub PrintoutLineShowsTheReportMenu()
        Dim shown = RightClick(Line(22450), Function() JOURNAL1.SSCol.Tekst)
        Assert.Equal("mnuReport", Assert.Single(shown).Key)
        Assert.Equal({"mnuGetReport", "mnuRemoveReport"}, shown(0).Value)
    End Sub

    ' The Files column in the main window: the line's files menu is made (FilesColPopup), whose file list the connection
    ' stops here before the controller's menu shows.
    <Fact>
    Public Sub FilesColumnGoesToTheFilesMenu()
        Dim errors As New List(Of String)
        OPUS.BusinessLogic.Facade.Connection.LoginInfo = New OPUS.General.LoginInfo With {.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=OPUS;User ID=opus;Password=a;Connect Timeout=1"}
        Try
            Assert.Empty(RightClick(Line(1100), Function() JOURNAL1.SSCol.Files, errors:=errors, inMainWindow:=True))
        Finally
            OPUS.BusinessLogic.Facade.Connection.ResetConnection()
        End Try
        Assert.Contains(errors, Function(e) e.Contains("Journal.FilesColPopup_GeneralJournalRecord"))
    End Sub

    ' An e-prescription line (22200, CodeX 1) on the Files column in the main window: the e-prescription service's menu
    ' (its status item) shows instead of the files menu. The service's menu is made anew, so it is closed from outside.
    <Fact>
    Public Sub EPrescriptionLineShowsTheServiceMenu()
        Dim journal As Journal = Nothing
        Dim errors As New List(Of String)
        RightClick(Line(22200, "CodeX", 1), Function() JOURNAL1.SSCol.Files, errors:=errors, inMainWindow:=True,
                   body:=Sub(j)
                             journal = j
                             Dim closer As New Threading.Thread(Sub()
                                                                    Threading.Thread.Sleep(1500)
                                                                    Try
                                                                        j.BeginInvoke(New Action(Sub() CloseMenu(j.mnuEreceptHandler)))
                                                                    Catch ex As InvalidOperationException ' the record closed before
                                                                    End Try
                                                                End Sub) With {.IsBackground = True}
                             closer.Start()
                         End Sub)
        Assert.Equal({"Status för e-Recept"}, journal.mnuEreceptHandler.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text).ToArray())
        Assert.DoesNotContain(errors, Function(e) e.Contains("FilesColPopup"))
    End Sub

    ' A plain text line (21000) of today, not signed, done: the row menu with the edit items only.
    <Fact>
    Public Sub TextLineShowsOnlyTheEditItems()
        Dim shown = RightClick(Line(21000), Function() JOURNAL1.SSCol.Tekst)
        Assert.Equal("mJrGrid", Assert.Single(shown).Key)
        Assert.Equal({"mnuAterforJournal", "mSlett", "mnuSignJournal", "mAEndreBehTid", "mAEndre", "mAEndreTekst", "mEndreBeh"}.OrderBy(Function(x) x),
                     shown(0).Value.OrderBy(Function(x) x))
    End Sub

    ' The eQulan button (a mouse-up on it): its menu holds the open and patient items.
    <Fact>
    Public Sub QulanButtonShowsItsTwoItems()
        Dim shown As List(Of KeyValuePair(Of String, String())) = Nothing
        JournalNewLineTests.WithRecord(Sub(j) shown = MenusShown(j, Sub() GetType(Journal).GetMethod("_cmdQulan_MouseUp", Flags).Invoke(j, New Object() {j.cmdQulan, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})))
        Assert.Equal("mnuEQulan", Assert.Single(shown).Key)
        Assert.Equal({"mnuEQulanOpen", "mnuEqulanPatient"}, shown(0).Value)
    End Sub

    ' The print button in the planned view on the Icelandic build (OpusLang 4): the planned-print menu shows the Sjukra
    ' application with its five kinds; on another build it stays hidden.
    <Fact>
    Public Sub PlannedPrintShowsTheSjukraApplicationOnlyForIceland()
        Dim app = OPUS.Global.OpusGlobal.Instance().App
        Dim country = app.Country
        Dim shown As New List(Of KeyValuePair(Of String, String()))
        Dim patient As New DataTable()
        patient.Columns.Add("CustomerNo", GetType(Integer))
        patient.Columns.Add("ActorType", GetType(Integer))
        Dim customer = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Global.PatientHandler)), OPUS.Global.PatientHandler)
        customer.Data = New OPUS.Data.Main.Patient(patient.Rows.Add(5)) ' a patient with a customer number (objPas.Code1)
        Try
            For Each c In {OPUS.Main.OpusCountry.Holland, OPUS.Main.OpusCountry.Sweden}
                app.Country = c
                JournalNewLineTests.WithRecord(
                    Sub(j)
                        GetType(Journal).GetField("jrVisning", Flags).SetValue(j, "P")
                        j.DV.Rows.Add()
                        OPUS.Global.OpusGlobal.Instance().ActiveCustomerHandler = customer
                        shown.AddRange(MenusShown(j, Sub() JournalFilesTests.Dialogs(Sub() GetType(Journal).GetMethod("cmdStart_Action", Flags).Invoke(j, New Object() {j._cmdStart_2, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)}), Nothing)))
                        OPUS.Global.OpusGlobal.Instance().ActiveCustomerHandler = Nothing
                        Assert.Equal({"mnuSjukraApplication1", "mnuSjukraApplication2", "mnuSjukraApplication3", "mnuSjukraApplication4", "mnuSjukraApplication5"},
                                     j.mnuSjukraApplication.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text).ToArray())
                    End Sub)
            Next
        Finally
            app.Country = country
            OPUS.Global.OpusGlobal.Instance().ActiveCustomerHandler = Nothing
        End Try
        Assert.Equal({"mPlanlagtUtskr", "mPlanlagtUtskr"}, shown.Select(Function(m) m.Key).ToArray())
        Assert.Contains("mnuSjukraApplication", shown(0).Value)
        Assert.DoesNotContain("mnuSjukraApplication", shown(1).Value)
    End Sub

    ' A journal line on the stand-in record set (ID 7 of today, not signed, done) with its code and the other values given.
    Friend Shared Function Line(ByVal kode As Integer, ParamArray values As Object()) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object) From {{"ID", 7}, {"Kode", kode}, {"Status", "U"}, {"Dato", Now}}
        For i As Integer = 0 To values.Length - 2 Step 2
            d(CStr(values(i))) = values(i + 1)
        Next
        Return d
    End Function

    ' Right click on the line's cell of column col (its number, which the record's load sets) in the record (behind the
    ' login): the menus shown (MenusShown); the error boxes shown and the error log (with each error's stack) are noted in
    ' errors. body readies the record before the click.
    Friend Shared Function RightClick(ByVal line As Dictionary(Of String, Object), ByVal col As Func(Of Integer), Optional ByVal choose As String = Nothing,
                                      Optional ByVal errors As List(Of String) = Nothing, Optional ByVal inMainWindow As Boolean = False,
                                      Optional ByVal body As Action(Of Journal) = Nothing) As List(Of KeyValuePair(Of String, String()))
        Dim shown As List(Of KeyValuePair(Of String, String())) = Nothing
        JournalNewLineTests.WithRecord(
            Sub(j)
                Using parent As New Form With {.IsMdiContainer = True}
                    If inMainWindow Then
                        j.MdiParent = parent
                        JournalFilesTests.Dialogs(AddressOf j.InitializeNoShow, Nothing)
                    End If
                    MainOpus.objJr.rs = JournalRecordSet(line)
                    j.DV.Rows.Clear()
                    j.DV.Rows(j.DV.Rows.Add()).Cells(JOURNAL1.SSCol.ID).Value = line("ID")
                    body?.Invoke(j)
                    Dim log As New IO.StringWriter()
                    Dim listener As New Diagnostics.TextWriterTraceListener(log)
                    Dim level = DirectCast(GetType(OPUS.General.LogFile).GetField("traceSwitch", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Diagnostics.TraceSwitch)
                    level.Level = Diagnostics.TraceLevel.Error
                    Diagnostics.Trace.Listeners.Add(listener)
                    Try
                        Dim seen As List(Of String) = Nothing
                        shown = MenusShown(j, Sub() seen = JournalFilesTests.Dialogs(Sub() GetType(Journal).GetMethod("ShowRightClickMenu", Flags).Invoke(j, New Object() {0, col(), MouseButtons.Right, OPUS.BusinessLogic.Enums.ElderixJournalRightClick.Default}), Nothing), choose)
                        errors?.AddRange(seen)
                    Finally
                        Diagnostics.Trace.Listeners.Remove(listener)
                        level.Level = Diagnostics.TraceLevel.Off
                    End Try
                    errors?.Add(log.ToString())
                End Using
            End Sub)
        Return shown
    End Function

    ' Runs act on the record j: each of its menus that shows is noted with its visible items' names, the item named choose
    ' is clicked in it, and the menu closed.
    Friend Shared Function MenusShown(ByVal j As Journal, ByVal act As Action, Optional ByVal choose As String = Nothing) As List(Of KeyValuePair(Of String, String()))
        Dim shown As New List(Of KeyValuePair(Of String, String()))
        Dim handle = j.Handle ' made, for the menu's closing to be posted to
        Dim hooks As New List(Of Action)
        For Each f As FieldInfo In GetType(Journal).GetFields(Flags).Where(Function(x) x.FieldType Is GetType(ContextMenu))
            Dim menu = DirectCast(f.GetValue(j), ContextMenu)
            If menu Is Nothing Then Continue For
            Dim name = f.Name.TrimStart("_"c)
            Dim noted As EventHandler = Sub()
                                            shown.Add(New KeyValuePair(Of String, String())(name, menu.MenuItems.Cast(Of MenuItem)().Where(Function(m) m.Visible).Select(Function(m) m.Text).ToArray()))
                                            menu.MenuItems.Cast(Of MenuItem)().FirstOrDefault(Function(m) m.Text = choose)?.PerformClick()
                                            j.BeginInvoke(New Action(Sub() CloseMenu(menu)))
                                        End Sub
            AddHandler menu.Popup, noted
            hooks.Add(Sub() RemoveHandler menu.Popup, noted)
        Next
        Try
            act()
        Finally
            hooks.ForEach(Sub(h) h())
        End Try
        Return shown
    End Function

    ' Closes a menu that Mono shows in its own loop.
    Private Shared Sub CloseMenu(ByVal menu As Menu)
        Dim tracker = GetType(Menu).GetField("tracker", Flags).GetValue(menu)
        tracker?.GetType().GetMethod("Deactivate", Flags).Invoke(tracker, Nothing)
    End Sub

    ' The journal record set on the stand-in: the line's values, every other column the menus read empty.
    Private Shared Function JournalRecordSet(ByVal line As Dictionary(Of String, Object)) As ADODB.Recordset
        Dim t As New DataTable("Journal")
        For Each name As String In {"ID", "Kode", "Status", "Dato", "SignDato", "BehDato", "BID", "PID", "RID", "SBID", "CodeX", "CodeY", "RefTBID",
                                    "FaktID", "InsuranceSystem", "TakstID", "Tekst", "Tann", "Files", "Skjult", "LockedByPatient", "Color"}.Union(line.Keys)
            t.Columns.Add(name, GetType(Object))
        Next
        Dim row As DataRow = t.NewRow()
        For Each kv In line
            row(kv.Key) = kv.Value
        Next
        t.Rows.Add(row)
        Dim rs As New ADODB.Recordset
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", Flags).Invoke(rs, New Object() {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, t.TableName})
        Return rs
    End Function

End Class
