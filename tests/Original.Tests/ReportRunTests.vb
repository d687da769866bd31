Imports System.Linq
Imports System.Windows.Forms
Imports DataDynamics.ActiveReports
Imports OPUS.Original
Imports Xunit

' A report run through the code that prints it: Norsk.SkrivNoSamleregning20 is what the main window's HELFO menu (056
' frmOPUS, "blank collective claim") and 023's cls_HELFO call. With FaktID 0 it fills no invoice, runs the blank NAV
' 05-06.22 form on the ActiveReports stand-in and hands the report back; without a login its last step
' (WkrPrint.IniWorker) ends in the program's own error box, which the timer here closes.
Public Class ReportRunTests

    <Fact>
    Public Sub BlankHelfoCollectiveClaimRunsFromNorskIntoItsDocument()
        Dim shown As New System.Collections.Generic.List(Of String)
        Dim rpt As ActiveReport
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' Only the message boxes: the run's own windows stay until it closes them.
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            If text IsNot Nothing Then
                                                shown.Add(CStr(text.GetValue(f)))
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            rpt = Norsk.SkrivNoSamleregning20(0, False, Norsk.OpusNInsuranceSystem.IS2020)
        End Using

        Assert.IsType(Of rptNoTSamleregning20)(rpt)
        Assert.Equal(1, rpt.Document.Pages.Count)
        Dim texts = rpt.Document.Pages(0).Texts.Select(Function(t) t.Text).ToArray()
        Assert.Contains("SAMLEREGNING Tannlegebehandling", texts)
        Assert.Contains("Samlet krav", texts)
        ' A blank claim: no amount is filled in.
        Assert.DoesNotContain(texts, Function(t) IsNumeric(t) AndAlso CDec(t) <> 0)
        ' The only message is the error of the worker restore after the run.
        Assert.All(shown, Sub(m) Assert.Contains("Norsk.SkrivNoSamleregning20", m))
    End Sub

    <Fact>
    Public Sub BlankInsuranceClaimBuiltWithoutPrintingHoldsBothParts()
        ' Norsk.SkrivNoTrygdSkjema22 with no journal id builds part I and part II of the blank NAV 05-06.20 form, each a
        ' form page and one line page. Not printing, the caller gets them in one report, part I first.
        Dim rpt As ActiveReport = Nothing
        Dim shown = ClosingMessages(Sub() rpt = Norsk.SkrivNoTrygdSkjema22(0, False))

        Assert.Empty(shown)
        Assert.Equal("Trygderefusjonsskjema NAV 05-06.20 - Del I", rpt.Document.Name)
        Assert.Equal(4, rpt.Document.Pages.Count)
    End Sub

    <Fact>
    Public Sub BlankInsuranceClaimAfterAnotherDentistsClaimPrintsNoHprNumber()
        ' The blank NAV 05-06.20 forms of 2014 to 2020 (no journal id) after a claim whose dentist, HPR 7654321, IniWorker
        ' left in the shared WkrPrint: no page of either part shows that dentist's HPR number.
        Dim handler = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Global.EmployeeHandler)), OPUS.Global.EmployeeHandler)
        Dim employee As New System.Data.DataTable()
        employee.Columns.Add("ProviderID", GetType(String))
        handler.Data = New OPUS.Data.Main.Employee(employee.Rows.Add("7654321"))
        Dim earlier As New OPUS.Rome.Service.Worker(False)
        GetType(OPUS.Rome.Service.Worker).GetField("_employeeTempActorHandler", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(earlier, handler)
        Dim kept = UpgradeSupport.WkrPrint
        UpgradeSupport.WkrPrint = earlier
        Dim shown As System.Collections.Generic.List(Of String)
        Dim withHpr As New System.Collections.Generic.List(Of String)
        Try
            Dim forms As New System.Collections.Generic.Dictionary(Of String, Func(Of ActiveReport)) From {
                {"14", Function() Norsk.SkrivNoTrygdSkjema14(0, False)}, {"15", Function() Norsk.SkrivNoTrygdSkjema15(0, False)},
                {"16", Function() Norsk.SkrivNoTrygdSkjema16(0, False)}, {"17", Function() Norsk.SkrivNoTrygdSkjema17(0, False)},
                {"18", Function() Norsk.SkrivNoTrygdSkjema18(0, False)}, {"19", Function() Norsk.SkrivNoTrygdSkjema19(0, False)},
                {"20", Function() Norsk.SkrivNoTrygdSkjema20(0, False)}}
            shown = ClosingMessages(Sub()
                                        For Each claim In forms
                                            Dim pages = claim.Value.Invoke().Document.Pages.Cast(Of DataDynamics.ActiveReports.Document.Page)()
                                            If pages.Any(Function(p) p.Texts.Any(Function(t) t.Text = "7654321")) Then withHpr.Add(claim.Key)
                                        Next
                                    End Sub)
        Finally
            UpgradeSupport.WkrPrint = kept
        End Try

        Assert.Empty(shown)
        Assert.Empty(withHpr)
    End Sub

    <Fact>
    Public Sub SwedishInvoicePrintWithoutAnInvoiceSaysItCannotPrint()
        ' modFaktura.SwedishInvoices' PrintSFaktura(FaktID, ...) (Svensk.SEPrintAll, the county invoice) hands on to the print of prnFaktId,
        ' as BetAvt and frmUtskriftFakturor call it; it had bound to itself (a stack overflow).
        Dim shown As New System.Collections.Generic.List(Of String)
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            If text IsNot Nothing Then
                                                shown.Add(CStr(text.GetValue(f)))
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            modFaktura.PrintSFaktura(0, True, False, False, True)
        End Using
        Assert.Equal({LoadResString(4008)}, shown.ToArray())
    End Sub

    ' Runs the action while a timer reads and closes the program's message boxes; the run's own windows stay.
    Private Shared Function ClosingMessages(action As Action) As System.Collections.Generic.List(Of String)
        Dim shown As New System.Collections.Generic.List(Of String)
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            If text IsNot Nothing Then
                                                shown.Add(CStr(text.GetValue(f)))
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            action()
        End Using
        Return shown
    End Function

End Class
