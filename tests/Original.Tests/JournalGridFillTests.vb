Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The dental record's grid fill (VelgFraBase's row loop, IterateJournalRows -> ProcessJournalRow) over a journal record
' set built here on the ADODB stand-in: the rows to show become grid rows, the teeth's surfaces land in the chart arrays
' (diagnosed DFlate, planned PFlate, done UFlate), and the filter buttons' flags come up for hidden and planned rows.
Public Class JournalGridFillTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub JournalRowsFillTheGridRowsAndTheToothChart()
        ' behind the login: the logged-in employee (the login sets it; its handler's constructor asks the server for the
        ' rights) and the employee and clinic look-ups of the grid's columns, which answer from an empty filler
        Dim handler = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Global.EmployeeHandler)), OPUS.Global.EmployeeHandler)
        handler.Data = New OPUS.Data.Main.Employee()
        OPUS.Global.OpusGlobal.Instance().ActiveEmployeeHandler = handler
        Dim business = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Global.BusinessHandler)), OPUS.Global.BusinessHandler)
        business.Data = New OPUS.Data.Main.Business()
        OPUS.Global.OpusGlobal.Instance().ActiveBusinessHandler = business
        OPUS.Global.OpusGlobal.Instance().DSControlFiller = New OPUS.Data.Main.DSControlFiller()
        Try
            FillAndCheck()
        Finally
            OPUS.Global.OpusGlobal.Instance().ActiveEmployeeHandler = Nothing
            OPUS.Global.OpusGlobal.Instance().ActiveBusinessHandler = Nothing
            OPUS.Global.OpusGlobal.Instance().DSControlFiller = Nothing
        End Try
    End Sub

    Private Sub FillAndCheck()
        Using j As New Journal(New Size(800, 600))
            j.InitializeNoShow()
            j.Status1 = New ChartWithoutControl()
            MainOpus.objJr.rs = JournalRecordSet(
                New Object() {1, "D", 10000, 16, True, False, False, "Karies", 0.0},
                New Object() {2, "P", 20000, 36, False, True, False, "Amalgam planlagt", 0.0},
                New Object() {3, "U", 20000, 26, False, True, False, "Amalgam", 500.0},
                New Object() {4, "U", 20000, 46, False, True, True, "Slettet", 500.0})
            MainOpus.objJr2.rs = UserRecordSet()
            j.GetType().GetMethod("DimTann", Flags).Invoke(j, Nothing)

            Dim rows As New List(Of DataGridViewRow)
            Dim args As Object() = {rows, False, 0L, 0L, False, False, False, False, False}
            j.GetType().GetMethod("IterateJournalRows", Flags).Invoke(j, args)

            ' the diagnosis and the done row show; the planned row waits for the planned view, the hidden row for its box
            Assert.Equal(New String() {"Karies", "Amalgam"}, rows.Select(Function(r) CStr(r.Cells(JOURNAL1.SSCol.Tekst).Value)).ToArray())
            Assert.True(CBool(args(4)), "planned rows colour the planned button")
            Assert.True(CBool(args(5)), "hidden rows colour the deleted button")
            Dim d = DirectCast(GetField(j, "DFlate"), Short(,)), p = DirectCast(GetField(j, "PFlate"), Short(,)), u = DirectCast(GetField(j, "UFlate"), Short(,))
            Assert.Equal(10000S, d(16, 1))
            Assert.Equal(20000S, p(36, 2))
            Assert.Equal(20000S, u(26, 2))
            Assert.Equal(0S, u(16, 1))
        End Using
    End Sub

    ' An orthodontic clinic and patient on OpusLang 0: a done row of distribution 7 whose settlement is the second amount
    ' (FkHon1, FkHon 0) counts that amount in the orthodontic settlement (kjOppgjor).
    <Fact>
    Public Sub OrthoSettlementCountsTheSecondInsuranceAmount()
        Dim app = OPUS.Global.OpusGlobal.Instance().App
        Dim country = app.Country
        Dim handler = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Global.EmployeeHandler)), OPUS.Global.EmployeeHandler)
        handler.Data = New OPUS.Data.Main.Employee()
        handler.Orthodontist = True
        Dim patient As New DataTable()
        patient.Columns.Add("CustomerNo", GetType(Integer))
        patient.Columns.Add("ActorType", GetType(Integer))
        patient.Columns.Add("OrthoRecord", GetType(Boolean))
        Dim customer = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Global.PatientHandler)), OPUS.Global.PatientHandler)
        customer.Data = New OPUS.Data.Main.Patient(patient.Rows.Add(5, Nothing, True))
        Dim business = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Global.BusinessHandler)), OPUS.Global.BusinessHandler)
        business.Data = New OPUS.Data.Main.Business()
        OPUS.Global.OpusGlobal.Instance().ActiveEmployeeHandler = handler
        OPUS.Global.OpusGlobal.Instance().ActiveBusinessHandler = business
        OPUS.Global.OpusGlobal.Instance().ActiveCustomerHandler = customer
        OPUS.Global.OpusGlobal.Instance().DSControlFiller = New OPUS.Data.Main.DSControlFiller()
        app.Country = OPUS.Main.OpusCountry.Denmark ' OpusLang 0
        Try
            Using j As New Journal(New Size(800, 600))
                j.InitializeNoShow()
                j.Status1 = New ChartWithoutControl()
                Dim rs = JournalRecordSet(New Object() {1, "U", 20000, 26, False, True, False, "Regulering", 500.0})
                rs.Fields("Fordeling").Value = "7"
                rs.Fields("FkHon").Value = 0.0
                rs.Fields("FkHon1").Value = 300.0
                rs.Update()
                rs.MoveFirst()
                MainOpus.objJr.rs = rs
                MainOpus.objJr2.rs = UserRecordSet()
                j.GetType().GetMethod("DimTann", Flags).Invoke(j, Nothing)
                j.GetType().GetMethod("IterateJournalRows", Flags).Invoke(j, New Object() {New List(Of DataGridViewRow), False, 0L, 0L, False, False, False, False, False})
                Assert.Equal(300.0, CDbl(GetField(j, "kjOppgjor")))
            End Using
        Finally
            app.Country = country
            OPUS.Global.OpusGlobal.Instance().ActiveEmployeeHandler = Nothing
            OPUS.Global.OpusGlobal.Instance().ActiveBusinessHandler = Nothing
            OPUS.Global.OpusGlobal.Instance().ActiveCustomerHandler = Nothing
            OPUS.Global.OpusGlobal.Instance().DSControlFiller = Nothing
        End Try
    End Sub

    ' A journal record set on the stand-in: each row is ID, Status, Kode, Tann, FL1, FL2, Skjult, Tekst, Hon; every other
    ' column the grid fill reads is empty.
    Private Shared Function JournalRecordSet(ParamArray rows As Object()()) As ADODB.Recordset
        Dim t As New DataTable("Journal")
        For Each name As String In {"ID", "Status", "Kode", "Tann", "FL1", "FL2", "Skjult", "Tekst", "Hon", "PID", "BID", "RID", "User_ID",
                                    "StudentActor_ID", "Takst", "TakstID", "TakstIDText", "TidsDebTid", "Dato", "CodeX", "CodeY", "RefTBID",
                                    "BehDato", "Jaw", "MaterialText", "AlternativeId", "OrgKode", "FL3", "FL4", "FL5", "Fakturert", "TVR99",
                                    "InsuranceSystem", "Debitering", "Fordeling", "Refusjon", "ForhojdErs", "PriceType", "TakstIDRef", "TVRID",
                                    "TSID", "SBID", "StudentSignDate", "TeacherApprovedDate", "FkHon", "FkHon1", "FkHon2", "TechnicanAmount",
                                    "Color", "FaktID", "DiagnosisCode", "ExaminationInterval", "ExaminationPurpose", "InsuranceList_GUID",
                                    "InternalCode", "PriceCode", "Surface", "Files"}
            t.Columns.Add(name, GetType(Object))
        Next
        For Each r As Object() In rows
            Dim row As DataRow = t.NewRow()
            For i As Integer = 0 To r.Length - 1
                row(i) = r(i)
            Next
            row("Dato") = New Date(2026, 1, 10)
            t.Rows.Add(row)
        Next
        Return OpenOnStandIn(t)
    End Function

    Private Shared Function UserRecordSet() As ADODB.Recordset
        Dim t As New DataTable("user")
        t.Columns.Add("UserID", GetType(Integer))
        t.Columns.Add("Username", GetType(String))
        t.Columns.Add("FullName", GetType(String))
        Return OpenOnStandIn(t)
    End Function

    ' The stand-in opens a record set from a table as its Connection.Execute does.
    Private Shared Function OpenOnStandIn(t As DataTable) As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", Flags).Invoke(rs, New Object() {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, t.TableName})
        Return rs
    End Function

    Private Shared Function GetField(j As Journal, name As String) As Object
        Return GetType(Journal).GetField(name, Flags).GetValue(j)
    End Function

    ' The old status chart without its ActiveX control (which the grid fill asks for each tooth's tag and caption): the
    ' tags and captions kept here.
    Private Class ChartWithoutControl
        Inherits AxStatusCtrl.AxStatus
        Private ReadOnly _tags As New Dictionary(Of Short, String)
        Private ReadOnly _captions As New Dictionary(Of Short, String)
        Public Overrides Function get_TnLTag(ByRef index As Short) As String
            Return If(_tags.ContainsKey(index), _tags(index), "")
        End Function
        Public Overrides Sub set_TnLTag(ByRef index As Short, param0 As String)
            _tags(index) = param0
        End Sub
        Public Overrides Function get_TnLCaption(ByRef index As Short) As String
            Return If(_captions.ContainsKey(index), _captions(index), CStr(index))
        End Function
        Public Overrides Sub set_TnLCaption(ByRef index As Short, param0 As String)
            _captions(index) = param0
        End Sub
    End Class

End Class

' The journal's menu items open their windows: the anonymous journal print (mnuJournalPrintAnonymous, which no Handles
' clause joins; Load hooks it) opens the journal print's window with anonymising ticked and locked.
Public Class JournalMenuTests

    <Fact>
    Public Sub AnonymousPrintItemOpensThePrintWindowAnonymised()
        Dim shown As New List(Of Form)
        Dim anonymised As Boolean, locked As Boolean
        DrainStrayTimers()
        Using j As New Journal(New Size(800, 600))
            j.InitializeNoShow()
            Using closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                If TypeOf f Is frm_rptJournal Then
                                                    Dim p = DirectCast(f, frm_rptJournal)
                                                    anonymised = p.chkAnonymize_Journal.Checked
                                                    locked = Not p.chkAnonymize_Journal.Enabled
                                                End If
                                                shown.Add(f)
                                                f.Close()
                                            Next
                                        End Sub
                closer.Start()
                j.mnuJournalPrintAnonymous.PerformClick()
            End Using
        End Using
        Assert.Contains(shown, Function(f) TypeOf f Is frm_rptJournal)
        Assert.True(anonymised)
        Assert.True(locked)
    End Sub

    ' The hidden row menu (Ctrl + right click) unlocks a locked row: it asks first, and Yes opens the lock window for it
    ' (whose load reaches the connection here).
    <Fact>
    Public Sub HiddenMenuUnlockAsksToUnlockTheRow()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim asked As New List(Of String)
        DrainStrayTimers()
        Using j As New Journal(New Size(800, 600))
            j.InitializeNoShow()
            Dim t As New DataTable("Journal")
            t.Columns.Add("ID", GetType(Object))
            t.Rows.Add(5)
            Dim rs As New ADODB.Recordset
            GetType(ADODB.Recordset).GetMethod("OpenFromTable", flags).Invoke(rs, New Object() {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, t.TableName})
            MainOpus.objJr.rs = rs
            Using closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                If f Is j Then Continue For
                                                asked.Add(CStr(f.GetType().GetField("msgbox_text", flags)?.GetValue(f)))
                                                f.DialogResult = DialogResult.Yes
                                            Next
                                        End Sub
                closer.Start()
                DirectCast(GetType(Journal).GetProperty("mUnLockLine", flags).GetValue(j), MenuItem).PerformClick()
            End Using
        End Using
        Assert.Equal("UnlockJournalRowConfirmation", asked.FirstOrDefault())
    End Sub

    ' Forms other tests built may leave a running Timer behind (frm_Tekniker has no Dispose override, so its Timer1,
    ' enabled at 1 s, outlives the form and ticks once in the next message loop). The print window's modal loop would
    ' run that tick; let it tick here first so it is not counted against this test.
    Private Shared Sub DrainStrayTimers()
        Dim until = DateTime.Now.AddMilliseconds(1100)
        While DateTime.Now < until
            Try
                Application.DoEvents()
            Catch
            End Try
            Threading.Thread.Sleep(20)
        End While
    End Sub

End Class
