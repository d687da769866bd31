Imports System.Linq
Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The refund editor of a Norwegian line (frmNoEndreRefusjon, which Journal opens for a line of 2015 on): a coverage
' with frikort shows the frikort box, and with it ticked the public fee is all refund (SettNoPriser); OK saves the line's
' coverage, frikort debit and refund (LagreNorsk15). A coverage without frikort hides and clears the box.
Public Class NorskEndreRefusjonTests

    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub FrikortMakesThePublicFeeAllRefundAndOkSavesIt()
        ' The journal line it edits (the ADODB stand-in's record set, no connection).
        Dim journal As New DataTable("Journal")
        For Each c As String In ("ID kode ForhojdErs Hon InsuranceSystem TakstIDRef Takst TidsDebTid RefHon RefBel CodeX Refusjon Fordeling " &
                "Debitering FKHon FKHon1 FKHon2 FkHonTime AdditionalCharge TakstID TakstIDText BehDato").Split(" "c)
            journal.Columns.Add(c, GetType(Object))
        Next
        journal.Rows.Add(7, 0, False)
        Dim rs As New ADODB.Recordset()
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", Flags).Invoke(rs, {journal, Nothing, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, "Journal"})
        MainOpus.objJr = New Jr With {.rs = rs}
        Dim f As New frmNoEndreRefusjon With {.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016}
        Dim field = Sub(name As String, value As Object) GetType(frmNoEndreRefusjon).GetField(name, Flags).SetValue(f, value)
        Dim prices = Sub() GetType(frmNoEndreRefusjon).GetMethod("SettNoPriser", Flags).Invoke(f, {800.0, "301"})
        ' Runs the action while a timer reads and closes the boxes the program shows.
        Dim shown As New List(Of String)
        Dim closing = Sub(action As Action)
                          Using t As New System.Windows.Forms.Timer With {.Interval = 200}
                              AddHandler t.Tick, Sub()
                                                     For Each o In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(x) x.Modal).ToList()
                                                         shown.Add(String.Join(" ", o.GetType().GetFields(Flags).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(o)))))
                                                         o.Close()
                                                     Next
                                                 End Sub
                              t.Start()
                              action()
                          End Using
                      End Sub
        ' Its load ends at the price lists it asks the server for, says so in its box and leaves OK off.
        closing(Sub() f.Show())
        Assert.Single(shown)
        Assert.False(f.OKPB.Enabled)
        shown.Clear()

        ' The coverage chosen as the user chooses it, with the tariff number already found (no tariff list asked for).
        Norsk.FillcboNODekning(f.cboDekning, f.InsuranceSystem)
        f.lblRefTakstVerdi.Text = "301"
        field("bSettPriser", True)
        Dim choose = Sub(refType As Integer)
                         For i As Integer = 0 To f.cboDekning.Items.Count - 1
                             If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(f.cboDekning, i) = refType Then f.cboDekning.SelectedIndex = i
                         Next
                         GetType(frmNoEndreRefusjon).GetMethod("VisRefCombo", Flags).Invoke(f, {refType})
                     End Sub
        field("m_lNoOffHonM", 500.0)
        f.optPriceType(2).Checked = True

        ' Type 9 has no frikort from 2016: the box is hidden and cleared.
        f.chkFrikort.Checked = True
        choose(9)
        Assert.False(f.chkFrikort.Visible Or f.chkFrikort.Checked)
        ' Type 11 has it: ticked, the public fee 500 is all refund, debited to the frikort ("F").
        choose(11)
        Assert.True(f.chkFrikort.Visible)
        f.chkFrikort.Checked = True
        prices()
        Assert.Equal(New String() {"500", "500"}, New String() {f.txtDKdanmark.Text, f.txtDKSFU.Text})

        ' OK writes the line and then ends at the audit record, which needs the login (its error box, closed here).
        f.tBel.Text = "800"
        closing(Sub() GetType(frmNoEndreRefusjon).GetMethod("OKPB_Click", Flags).Invoke(f, {f, EventArgs.Empty}))
        Assert.Contains("You are not logged in.", Assert.Single(shown))
        Dim row As DataRow = journal.Rows(0)
        Assert.Equal(New Object() {11, "F", 500.0, "301", 800.0}, New Object() {row("Fordeling"), row("Debitering"), row("FKHon1"), row("TakstIDRef"), row("Hon")})
    End Sub

    <Fact>
    Public Sub AnAmountWithADecimalCommaIsSavedWithItsDecimals()
        ' A 2007 line (LagreNorsk) on a Norwegian desktop: the refund typed as 250,50 is stored as 250.5, not 250.
        Dim journal As New DataTable("Journal")
        Dim f = Editor(journal, "301")
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("nb-NO")
            f.txtDKSFU.Text = "250,50"
            GetType(frmNoEndreRefusjon).GetMethod("LagreNorsk", Flags, Nothing, Type.EmptyTypes, Nothing).Invoke(f, Nothing)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal(250.5, CDbl(journal.Rows(0)("FKHon1")))
    End Sub

    ' A 2007 line's editor with a coverage chosen (no tariff list asked for) over a saved line of fee 500.
    Private Shared Function Editor(journal As DataTable, tariff As String) As frmNoEndreRefusjon
        For Each c As String In "ID Hon InsuranceSystem TakstIDRef Takst TidsDebTid CodeX Fordeling Refusjon Debitering ForhojdErs AdditionalCharge FKHon FKHon1 FKHon2 BehDato".Split(" "c)
            journal.Columns.Add(c, GetType(Object))
        Next
        journal.Rows.Add(7, 500.0)
        journal.AcceptChanges()
        Dim rs As New ADODB.Recordset()
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", Flags).Invoke(rs, {journal, Nothing, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, "Journal"})
        MainOpus.objJr = New Jr With {.rs = rs}
        Dim f As New frmNoEndreRefusjon With {.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007}
        GetType(frmNoEndreRefusjon).GetField("bSettPriser", Flags).SetValue(f, True)
        GetType(frmNoEndreRefusjon).GetField("bStartup", Flags).SetValue(f, True)
        Norsk.FillcboNODekning(f.cboDekning, f.InsuranceSystem)
        f.lblRefTakstVerdi.Text = tariff
        f.cboDekning.SelectedIndex = 1
        f.cboRef.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("50", 50))
        f.cboRef.SelectedIndex = 0
        Return f
    End Function

    ' Presses OK while a timer reads and closes the boxes it shows (as in the first case).
    Private Shared Function OkBoxes(f As frmNoEndreRefusjon) As List(Of String)
        Dim shown As New List(Of String)
        Using t As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each o In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(x) x.Modal).ToList()
                                       shown.Add(String.Join(" ", o.GetType().GetFields(Flags).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(o)))))
                                       o.Close()
                                   Next
                               End Sub
            t.Start()
            GetType(frmNoEndreRefusjon).GetMethod("OKPB_Click", Flags).Invoke(f, {f, EventArgs.Empty})
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub OkWithACoverageButNoTariffNumberWarnsAndSavesNothing()
        ' The warning stops the save: no update (and so no audit box after it), the line keeps its fee.
        Dim journal As New DataTable("Journal")
        Dim f = Editor(journal, "")
        f.tBel.Text = "800"
        Assert.Contains("Off. takstnummer må angis", Assert.Single(OkBoxes(f)))
        Assert.Equal(500.0, journal.Rows(0)("Hon"))
    End Sub

    <Fact>
    Public Sub OkSavesAFeeWithADecimalCommaTimesTheCountWithItsDecimals()
        ' On a Norwegian desktop a fee of 450,50 for 2 is saved as 901, not 900.
        Dim journal As New DataTable("Journal")
        Dim f = Editor(journal, "301")
        f.cboAntall.Items.AddRange({"", "1", "2"})
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("nb-NO")
            f.tBel.Text = "450,50"
            f.cboAntall.Text = "2"
            OkBoxes(f)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal(901.0, CDbl(journal.Rows(0)("Hon")))
    End Sub

End Class
