Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The technician-order fields go through mod_Tekniker's conversions when read from and written to the database.
Public Class TeknikerTests

    <Fact>
    Public Sub FieldConversionsTurnMissingOrBadValuesIntoDefaults()
        Assert.Equal(42.0, mod_Tekniker.BNum("42"))
        Assert.Equal(0.0, mod_Tekniker.BNum("abc"))
        Assert.Equal(0.0, mod_Tekniker.BNum(DBNull.Value))
        Assert.Equal(DBNull.Value, mod_Tekniker.BNumNull(""))
        Assert.Equal(1.0, mod_Tekniker.BChk(True))
        Assert.Equal(0.0, mod_Tekniker.BChk(DBNull.Value))
        Assert.Equal("", mod_Tekniker.BStr(DBNull.Value))
    End Sub

End Class

' The technician order form (frm_Tekniker) is built with its teeth widget, and writes dates with dots.
Public Class TeknikerFormTests

    <Fact>
    Public Sub FormIsBuiltAndWritesDatesWithDots()
        Using f As New frm_Tekniker()
            Assert.True(f.FormInitialized)
            Assert.Equal("", f.dFormat("no date"))
            Dim d As String = f.dFormat(New Date(2024, 3, 5))
            Assert.DoesNotContain("/", d)
            Assert.Contains("2024", d)
        End Using
    End Sub

    ' A click on one of the small pickers' squares marks the order's TannMerk (Tann1's four, then Tann2's four, saved
    ' as 0/1 characters); a second click takes the mark off, and a fetched TannMerk sets the marks again.
    <Fact>
    Public Sub PickerClicksMarkTheOrdersTannMerk()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Using f As New frm_Tekniker()
            Dim click As MethodInfo = GetType(frm_Tekniker).GetMethod("Tann1_Click", flags)
            Dim lagre As MethodInfo = GetType(frm_Tekniker).GetMethod("LagreTannMerk", flags)
            click.Invoke(f, New Object() {f._Tann1_2, EventArgs.Empty})
            Assert.Equal("00100000", lagre.Invoke(f, Nothing))
            Assert.True(f.IsDirty)
            click.Invoke(f, New Object() {f._Tann1_2, EventArgs.Empty})
            Assert.Equal("00000000", lagre.Invoke(f, Nothing))
            GetType(frm_Tekniker).GetMethod("HentTannMerk", flags).Invoke(f, New Object() {"0100001"})
            Assert.Equal("01000010", lagre.Invoke(f, Nothing))
        End Using
    End Sub

    ' The tooth chart: clicked teeth take the marks of the cmdTann button pressed (4: attachment and screw), and lose their
    ' choice; a right button on a tooth takes its marks off again.
    <Fact>
    Public Sub ChosenTeethTakeTheButtonsMarks()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Using f As New frm_Tekniker()
            Dim arr = Function(n As String) CType(GetType(frm_Tekniker).GetField(n, flags).GetValue(f), Boolean())
            GetType(frm_Tekniker).GetMethod("Tann_Click", flags).Invoke(f, New Object() {f._Tann_16, EventArgs.Empty})
            GetType(frm_Tekniker).GetMethod("cmdTann_Click", flags).Invoke(f, New Object() {f._cmdTann_4, EventArgs.Empty})
            Assert.True(arr("TannImp")(16) And arr("TannFeste")(16))
            Assert.False(arr("TannKlamme")(16) Or arr("TannValgt")(16) Or arr("TannImp")(26))
            GetType(frm_Tekniker).GetMethod("Tann_MouseDown", flags).Invoke(f, New Object() {f._Tann_16, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Right, 1, 0, 0, 0)})
            Assert.False(arr("TannImp")(16) Or arr("TannFeste")(16))
        End Using
    End Sub

    ' The printed order (rpt_TSkjema, one record) gives the attachment, the job, the colour and the comments a page each,
    ' as the report engine runs its detail: the printed passes, until one takes the next record.
    <Fact>
    Public Sub PrintedOrderPrintsEachOfItsTexts()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim rpt As New rpt_TSkjema()
        For Each name In {"strAttach", "strJobDescription", "strColour", "strComments"}
            GetType(rpt_TSkjema).GetField(name, flags).SetValue(rpt, name.Substring(3))
        Next
        GetType(rpt_TSkjema).GetField("intCount", flags).SetValue(rpt, 1)
        Dim printed As New List(Of String)
        For i = 1 To 6
            rpt.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            GetType(rpt_TSkjema).GetMethod("Detail_Format", flags).Invoke(rpt, New Object() {rpt, EventArgs.Empty})
            If (rpt.LayoutAction And DataDynamics.ActiveReports.LayoutAction.PrintSection) <> 0 Then printed.Add(rpt.txtData.Text)
            If (rpt.LayoutAction And DataDynamics.ActiveReports.LayoutAction.NextRecord) <> 0 Then Exit For
        Next
        Assert.Equal({"Attach", "JobDescription", "Colour", "Comments"}, printed)
    End Sub

End Class
