Imports System.Reflection
Imports OPUS.Original
Imports System.Windows.Forms
Imports Xunit

' The journal line editor (frmJrLinje) computes the Danish public refund of a treatment line (SettDkPriser) from the
' selected price row: a fixed rate before a percentage of the patient amount, capped at the row's maximum.
Public Class JournalLineRefundTests

    Private Shared Sub SetField(form As Object, name As String, value As Object)
        GetType(frmJrLinje).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, value)
    End Sub

    <Fact>
    Public Sub DanishRefundIsThePercentageOfThePatientAmountCappedAtTheMaximum()
        Dim t As New DataTable()
        For Each c As String In New String() {"MeasureID", "RateDK1", "PercentageDK1", "MaxDK1"}
            t.Columns.Add(c, GetType(Object))
        Next
        Dim row As DataRow = t.NewRow()
        row("MeasureID") = 1
        row("RateDK1") = DBNull.Value
        row("PercentageDK1") = 40.0
        row("MaxDK1") = 300.0
        t.Rows.Add(row)

        ' The form's constructor reads the practice settings from the server (OpusSetting), which this machine lacks; the
        ' computation needs only the controls it reads, so the form is made without its constructor and gets those.
        Dim f As frmJrLinje = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmJrLinje)), frmJrLinje)
        Dim dk1 As New RadioButton()
        dk1.Checked = True
        Dim options As New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray()
        options.SetIndex(dk1, 1)
        f.optDKdanmark = options
        f.txtPat = New TextBox()
        f.txtDKdanmark = New TextBox()
        SetField(f, "_selectedRow", row)
        SetField(f, "_rowSelected", True)
        Dim settDkPriser As MethodInfo = GetType(frmJrLinje).GetMethod("SettDkPriser", BindingFlags.Instance Or BindingFlags.NonPublic)

        f.txtPat.Text = "500"
        settDkPriser.Invoke(f, Nothing)
        ' 40 % of 500 is 200, under the maximum.
        Assert.Equal(Microsoft.VisualBasic.Format(200.0, "Standard"), f.txtDKdanmark.Text)

        f.txtPat.Text = "1000"
        settDkPriser.Invoke(f, Nothing)
        ' 40 % of 1000 is 400; the maximum 300 applies.
        Assert.Equal(Microsoft.VisualBasic.Format(300.0, "Standard"), f.txtDKdanmark.Text)
    End Sub

    ' Norway (IS2007, the general refund rule): the fee is the public fee of the checked price level, the refund the
    ' public refund of a Tak2 line (halved under refund code 6, the whole public fee with a frikort), the patient pays
    ' the rest of the charged amount (SettNoPriser, reached the way the amount and refund-rate handlers reach it).
    <Fact>
    Public Sub NorwegianLineRefundFollowsRefundCodeAndFrikort()
        Dim f As frmJrLinje = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmJrLinje)), frmJrLinje)
        ' The controls SettNoPriser reads and writes, made plainly (WithEvents backing fields, so no handler runs).
        For Each fi As FieldInfo In GetType(frmJrLinje).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If fi.GetValue(f) Is Nothing AndAlso fi.FieldType.Assembly Is GetType(Control).Assembly AndAlso GetType(Control).IsAssignableFrom(fi.FieldType) AndAlso Not fi.FieldType.IsAbstract Then
                fi.SetValue(f, Activator.CreateInstance(fi.FieldType))
            End If
        Next
        SetField(f, "InsuranceSystem", Norsk.OpusNInsuranceSystem.IS2007)
        SetField(f, "m_lNoRefType", CInt(Norsk.OpusNRefType.Tak2))
        SetField(f, "m_lNoOffHon1M", 800.0)
        SetField(f, "m_lNoOffRef1", 500.0)
        Dim dekning As ComboBox = CType(GetType(frmJrLinje).GetField("_cboDekning", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ComboBox)
        dekning.Items.AddRange(New Object() {"", "Tak2"})
        dekning.SelectedIndex = 1
        Dim refCode As ComboBox = CType(GetType(frmJrLinje).GetField("_cboRef", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ComboBox)
        refCode.Items.AddRange(New Object() {"", "Nedsatt"})
        Microsoft.VisualBasic.Compatibility.VB6.SetItemData(refCode, 1, 6)
        refCode.SelectedIndex = 0
        f.optPriceType2.Checked = True
        Dim settNoPriser As MethodInfo = GetType(frmJrLinje).GetMethod("SettNoPriser", BindingFlags.Instance Or BindingFlags.NonPublic)

        settNoPriser.Invoke(f, New Object() {1000.0, ""})
        ' Public fee 800, public refund 500: of the 1000 charged the patient pays 500.
        Assert.Equal(New String() {"800", "500", "500", "500"}, New String() {f.lblHon.Text, f.lblRef.Text, f.txtDKSFU.Text, f.txtPat.Text})

        refCode.SelectedIndex = 1
        settNoPriser.Invoke(f, New Object() {1000.0, ""})
        ' Refund code 6 halves the public fee and refund: 250 refunded, 750 for the patient.
        Assert.Equal(New String() {"400", "250", "250", "750"}, New String() {f.lblHon.Text, f.lblRef.Text, f.txtDKSFU.Text, f.txtPat.Text})

        refCode.SelectedIndex = 0
        f.chkFrikort.Checked = True
        settNoPriser.Invoke(f, New Object() {1000.0, ""})
        ' With a frikort the whole public fee is refunded.
        Assert.Equal(New String() {"800", "200"}, New String() {f.txtDKSFU.Text, f.txtPat.Text})
    End Sub

    ' Norway (IS2016, ref type 12): refund code 6 on an ordinary tariff halves the public fee into the exported fee and
    ' refund, and the patient pays the rest of the charged amount.
    <Fact>
    Public Sub NorwegianRefundCode6HalvesTheExportedFeeOfAnOrdinaryTariffUnderRefType12()
        Dim f As frmJrLinje = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmJrLinje)), frmJrLinje)
        For Each fi As FieldInfo In GetType(frmJrLinje).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If fi.GetValue(f) Is Nothing AndAlso fi.FieldType.Assembly Is GetType(Control).Assembly AndAlso GetType(Control).IsAssignableFrom(fi.FieldType) AndAlso Not fi.FieldType.IsAbstract Then
                fi.SetValue(f, Activator.CreateInstance(fi.FieldType))
            End If
        Next
        SetField(f, "InsuranceSystem", Norsk.OpusNInsuranceSystem.IS2016)
        SetField(f, "m_lNoRefType", 12)
        SetField(f, "m_lNoOffHon1M", 800.0)
        SetField(f, "m_lNoOffRef1", 500.0)
        SetField(f, "Hon_", 800.0)
        Dim dekning As ComboBox = CType(GetType(frmJrLinje).GetField("_cboDekning", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ComboBox)
        dekning.Items.AddRange(New Object() {"", "12"})
        dekning.SelectedIndex = 1
        Dim refCode As ComboBox = CType(GetType(frmJrLinje).GetField("_cboRef", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ComboBox)
        refCode.Items.AddRange(New Object() {"", "Nedsatt"})
        Microsoft.VisualBasic.Compatibility.VB6.SetItemData(refCode, 1, 6)
        refCode.SelectedIndex = 1
        f.optPriceType2.Checked = True

        GetType(frmJrLinje).GetMethod("SettNoPriser", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {1000.0, "201"})
        ' Half of the public fee 800: 400 exported as fee and as refund, 600 for the patient.
        Assert.Equal(New String() {"400", "400", "600"}, New String() {f.txtDKdanmark.Text, f.txtDKSFU.Text, f.txtPat.Text})
    End Sub

    ' Sweden (TVR 2008): reloading the diagnosis list keeps the diagnosis passed in (the row's, or the one chosen before a
    ' new treatment), and the reference price is that of the treatment and diagnosis.
    <Fact>
    Public Sub SwedishDiagnosisListKeepsThePassedDiagnosisAndItsReferencePrice()
        Dim f As frmJrLinje = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmJrLinje)), frmJrLinje)
        For Each fi As FieldInfo In GetType(frmJrLinje).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If fi.GetValue(f) Is Nothing AndAlso Not fi.FieldType.IsAbstract AndAlso (fi.FieldType Is GetType(ToolTip) OrElse (GetType(Control).IsAssignableFrom(fi.FieldType) AndAlso (fi.FieldType.Assembly Is GetType(Control).Assembly OrElse fi.FieldType Is GetType(OPUS.UI.General.OpusComboBoxWithHorizontalScroll) OrElse fi.FieldType Is GetType(OPUS.UI.General.OpusComboBox) OrElse fi.FieldType Is GetType(OPUS.UI.General.OpusCheckBox)))) Then
                fi.SetValue(f, Activator.CreateInstance(fi.FieldType))
            End If
        Next
        Dim prices As New DataTable("SeReferencePricelist")
        For Each c As String In New String() {"TreatmentCode", "DiagnosisCode", "DiagnosisName", "DisplayedDiagnosisCodeDiagnosisName", "AlternateTreatment", "ReferencePrice", "ReferencePrice2", "Conditions"}
            prices.Columns.Add(c, GetType(String))
        Next
        prices.Rows.Add("301", "10", "Karies", "10 Karies", "", "1000", "1000", "")
        prices.Rows.Add("301", "20", "Fraktur", "20 Fraktur", "", "1500", "1500", "")
        Dim ds As New DataSet()
        ds.Tables.Add(prices)
        SetField(f, "dsReferencePriceList", ds)
        Using host As New Form()
            host.Controls.AddRange(New Control() {f.cboTreatment, f.cboDiagnose, f.cboAlternateTreatment})
            Dim treatments As New DataTable()
            treatments.Columns.Add("TreatmentCode", GetType(String))
            treatments.Rows.Add("301")
            f.cboTreatment.DataSource = treatments
            f.cboTreatment.ValueMember = "TreatmentCode"
            f.cboTreatment.SelectedValue = "301"

            GetType(frmJrLinje).GetMethod("LoadReferencepriseListDiagnosis", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {"20"})
            Assert.Equal(New String() {"20", "1500"}, New String() {CStr(f.cboDiagnose.SelectedValue), f.txtReferencePrice.Text})
        End Using
    End Sub

End Class
