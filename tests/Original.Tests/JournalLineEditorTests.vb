Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The journal line editor (frmJrLinje) as Journal's new line opens it: made with the marked surfaces, given the line's
' code and group, filled by LoadForm; its save (Lagre, SaveData) adds the line to the journal record set MainOpus.objJr.
Public Class JournalLineEditorTests

    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' Runs the action while each message box it opens is closed again and its text kept (the load and the save show their
    ' errors so; the test reads them instead of waiting for a user).
    Private Shared Function Messages(action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal AndAlso Not TypeOf f Is frmJrLinje Then
                                           seen.Add(String.Join(" ", f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return seen
    End Function

    ' A journal record set of the ADODB stand-in without a connection (the rows stay in it), with the columns SaveData
    ' writes; the key counts up as the database's identity does.
    Private Shared Function JournalRecordSet(journal As DataTable) As ADODB.Recordset
        For Each c As String In ("AHon AID AdditionalCharge AlternativeId BID BehDato CodeX CodeY Dato Debitering DiagnosisCode ExaminationPurpose FKHon FKHon1 FKHon2 FL1 FL2 FL3 FL4 FL5 " &
                "Fakturert FkHonTime Fordeling ForhojdErs Garanti Hon ICD10 InsuranceList_GUID InsuranceSystem InternalCode Jaw JournalFinished MaterialText MvaSats OrgKode PID PriceCode " &
                "PriceList_GUID PriceType Price_GUID RID RefDato RefTB RefTBID Refusjon Status StudentActor_ID SubID Surface Sv3TreatmentId TVR99 Takst TakstID TakstIDRef TakstIDText Tann " &
                "TechnicanAmount Tekst TidsDebTid ToothPosition User_ID UtskTekst kode").Split(" "c)
            journal.Columns.Add(c, GetType(Object))
        Next
        journal.Columns.Add(New DataColumn("ID", GetType(Integer)) With {.AutoIncrement = True, .AutoIncrementSeed = 101})
        Dim rs As New ADODB.Recordset()
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", Flags).Invoke(rs, {journal, Nothing, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, "Journal"})
        Return rs
    End Function

    ' LoadForm fills the line up to the treatment lists, which it asks the server for: there its run ends, at the
    ' program's own "You are not logged in." (the price rows HentData reads end at the missing connection). Lagre then
    ' saves the typed line into the journal.
    <Fact>
    Public Sub NewLineIsFilledByLoadFormAndSavedByLagre()
        ' What the login holds: the setting definitions, the employee and the clinic (their handlers' constructors ask
        ' the server for the rights) and the lists the combos are filled from (none here).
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
        Dim journal As New DataTable("Journal")
        MainOpus.objJr = New Jr With {.rs = JournalRecordSet(journal)}
        Try
            LoadAndSave(journal)
        Finally
            ' The next tests start before the login again.
            og.ActiveEmployeeHandler = Nothing
            og.ActiveBusinessHandler = Nothing
            GetType(OPUS.Global.OpusGlobal).GetField("_dsControlFiller", Flags).SetValue(og, Nothing)
            OPUS.Global.OpusSetting.Reset()
        End Try
    End Sub

    Private Shared Sub LoadAndSave(journal As DataTable)
        Dim f As frmJrLinje = Nothing
        ' Its run ends at the server's treatment lists, whose error LoadForm shows (and Messages closes).
        Messages(Sub()
                     f = New frmJrLinje(New Integer(88) {})
                     f.GrpCode = 25000
                     f.GrpMain = "U"
                     f.LoadForm()
                 End Sub)
        Assert.Equal(99, f.cboAntall.Items.Count)
        Assert.Equal("1", f.cboAntall.Text)
        Assert.Equal(Today, f.dtpBehDato.Value.Date)
        Assert.True(f.cboBehTime.Items.Count > 0)

        ' As Journal gives the line its tooth choice after the load; then the user's text and fee, and OK.
        f.cboTn.Items.Add(New frmJrLinje.comboItemMarkedTeeth("Hele munnen", "", 0))
        f.cboTn.SelectedIndex = 0
        f.tTekst.Text = "Kontroll"
        f.tBel.Text = "500"
        Assert.Empty(Messages(Sub() f.Lagre()))
        Assert.Equal(1, journal.Rows.Count)
        Dim row As DataRow = journal.Rows(0)
        Assert.Equal(New Object() {25000S, "Kontroll", 500.0, "U"}, New Object() {row("kode"), row("Tekst"), row("Hon"), row("Status")})
        f.Dispose()
    End Sub

    ' Iceland: the refund is the patient class's rate of the lesser of the fee and the Sjukra reference amount (classes 2
    ' and 3, BAUM and SAMB, get all of it for the examination codes); the patient pays the rest (SettIsPriser). The save
    ' writes the refund as IcelandChangeReimbursementForm writes a row's refund (LagreIslandsk).
    <Fact>
    Public Sub IcelandicRefundFollowsThePatientClassAndIsSaved()
        Dim f As frmJrLinje = CType(FormatterServices.GetUninitializedObject(GetType(frmJrLinje)), frmJrLinje)
        For Each fi As FieldInfo In GetType(frmJrLinje).GetFields(Flags Or BindingFlags.DeclaredOnly)
            If fi.GetValue(f) Is Nothing AndAlso fi.FieldType.Assembly Is GetType(Control).Assembly AndAlso GetType(Control).IsAssignableFrom(fi.FieldType) AndAlso Not fi.FieldType.IsAbstract Then
                fi.SetValue(f, Activator.CreateInstance(fi.FieldType))
            End If
        Next
        Dim t As New DataTable()
        For Each c As String In New String() {"InsuranceCode", "InsuranceName", "insRateHour", "insRate1"}
            t.Columns.Add(c, GetType(Object))
        Next
        Dim price As DataRow = t.Rows.Add("1003", "Skoðun", 0.0, 8000.0)
        GetType(frmJrLinje).GetField("_selectedRow", Flags).SetValue(f, price)
        FillcboIsDekning(f.cboDekningIs)
        FillcboIsRef(f.cboRefIs)
        f.txtIncuranceCode.Visible = True
        f.optPriceType1.Checked = True
        Dim settIsPriser As MethodInfo = GetType(frmJrLinje).GetMethod("SettIsPriser", Flags)

        SelectClass(f, OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.BARN)
        settIsPriser.Invoke(f, New Object() {10000.0})
        ' Children: 75 % of the reference amount 8000 (under the fee 10000) is refunded, 4000 is the patient's.
        Assert.Equal(New String() {"8000", "6000", "4000"}, New String() {f.txtDKdanmark.Text, f.txtDKSFU.Text, f.txtPat.Text})

        SelectClass(f, OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.BAUM)
        settIsPriser.Invoke(f, New Object() {10000.0})
        ' Class 2 (90 %) gets the whole reference amount for code 1003.
        Assert.Equal(New String() {"8000", "2000"}, New String() {f.txtDKSFU.Text, f.txtPat.Text})

        Dim journal As New DataTable("Journal")
        Dim rs = JournalRecordSet(journal)
        MainOpus.objJr = New Jr With {.rs = rs}
        rs.AddNew()
        GetType(frmJrLinje).GetMethod("LagreIslandsk", Flags).Invoke(f, New Object() {0S})
        rs.Update()
        Dim row As DataRow = journal.Rows(0)
        Assert.Equal(New Object() {8000.0, 8000.0, 8000.0, CInt(OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.BAUM), "0", "1003"},
                     New Object() {row("FKHon"), row("FKHon1"), row("FKHon2"), row("Refusjon"), row("Fordeling"), row("TakstIDRef")})
    End Sub

    ' The editor's treatment-time list (MainOpus.FillcboTime, five-minute steps) selects the slot the time falls in: a
    ' time in the first slot, 00:03, selects 00:00.
    <Fact>
    Public Sub TimeListSelectsTheFirstSlotForATimeInIt()
        Dim cbo As New ComboBox()
        Try
            MainOpus.FillcboTime(cbo, 5, #12:03:00 AM#)
            Assert.Equal(0, cbo.SelectedIndex)
        Finally
            cbo.Dispose()
        End Try
    End Sub

    ' Denmark: a price row with a percentage of the patient's amount and no maximum gives that percentage, uncapped
    ' (SettDkPriser, as the patient amount box and the insurance choice call it).
    <Fact>
    Public Sub DanishPercentageWithoutAMaximumIsNotCapped()
        ' The editor reads the setting definitions as it is made (none here).
        Dim settings As New DataSet()
        settings.Tables.Add("Setting")
        GetType(OPUS.Global.OpusSetting).GetField("_dsSetting", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, settings)
        Dim f As frmJrLinje
        Try
            f = New frmJrLinje(New Integer(88) {})
        Finally
            OPUS.Global.OpusSetting.Reset()
        End Try
        Dim t As New DataTable()
        For Each c As String In New String() {"MeasureID", "RateDK1", "PercentageDK1", "MaxDK1"}
            t.Columns.Add(c, GetType(Object))
        Next
        GetType(frmJrLinje).GetField("_selectedRow", Flags).SetValue(f, t.Rows.Add(7, DBNull.Value, 40.0, DBNull.Value))
        GetType(frmJrLinje).GetField("_rowSelected", Flags).SetValue(f, True)
        f.optDKdanmark(1).Checked = True
        f.txtPat.Text = "200"
        GetType(frmJrLinje).GetMethod("SettDkPriser", Flags).Invoke(f, Nothing)
        Assert.Equal(80.0, CDbl(f.txtDKdanmark.Text))
        f.Dispose()
    End Sub

    Private Shared Sub SelectClass(f As frmJrLinje, c As OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs)
        For n As Integer = 0 To f.cboRefIs.Items.Count - 1
            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(f.cboRefIs, n) = c Then f.cboRefIs.SelectedIndex = n
        Next
    End Sub

End Class
