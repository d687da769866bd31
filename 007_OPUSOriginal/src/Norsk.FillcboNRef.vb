' Fills combo boxes and one list box with fixed choices, each a VB6-compatibility ListBoxItem that
' pairs display text with an integer code stored as item data. The FillcboNRef routines choose the
' set of entries from an enum value; the 09 and 19 variants can instead switch to a list of
' minutes based on a tariff code, and the 08, 09 and 19 variants use a patient percentage to shape
' the BittF case. Every routine clears the control before adding, so calling it again replaces the
' entries rather than appending to them. The NRef routines always end by selecting the first
' entry, FillcboNTimeTillegg selects its second, and the refusion and grade lists set no
' selection.
Partial Public Module Norsk
#Region "Regning - OpusNRef "

    ''' <summary>
    ''' Across every branch, "0%" carries code 0, "Normal" and "100%" carry 3, and "Halv" carries 6,
    ''' so callers that read the item data see the same code whatever text is shown.
    ''' </summary>
    Public Sub FillcboNRef(ByRef cbo As System.Windows.Forms.ComboBox, ByVal RefType As OpusNRefType)
        With cbo
            Select Case RefType
                Case OpusNRefType.Ingen
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("0%", 0))
                Case OpusNRefType.Orto
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("0%", 0))
                ' The three Tak2 kinds and the two PerioRehab kinds build identical two-entry
                ' lists, Normal (3) and Halv (6).
                Case OpusNRefType.Tak2, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Halv", 6))
                Case OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Halv", 6))
                Case OpusNRefType.Bidrag
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("100%", 3))
                Case Else
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("100%", 3))
            End Select
            ' Every case adds at least one item, so index 0 always exists at this point.
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' TakstNr is accepted but not read here; only RefType and PasProsent decide the entries.
    ''' </summary>
    Public Sub FillcboNRef08(ByVal cbo As Windows.Forms.ComboBox, ByVal RefType As OpusNRefType08, Optional ByVal TakstNr As String = "", Optional ByVal PasProsent As Integer = -1)
        With cbo
            Select Case RefType

                Case OpusNRefType08.Ingen, OpusNRefType08.Bitt
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("0%", 0))

                Case OpusNRefType08.BittF

                    With cbo
                        .Items.Clear()
                        ' PasProsent picks the BittF entries: 0 gives only "Ingen dekning" (0), -2
                        ' gives that plus "Normal" (3), and any other value, including the default
                        ' -1, gives only "Normal".
                        If PasProsent = 0 Then

                            .Items.Clear()
                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ingen dekning", 0))
                        ElseIf PasProsent = -2 Then 'No full passenger cover; Pas 0% - Barn 100%.
                            .Items.Clear()
                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ingen dekning", 0))
                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))
                        Else

                            ' Relies on the Clear before the If to empty the list, since this
                            ' branch does not clear it again.
                            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))
                        End If
                    End With

                Case Else
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Halv", 6))
            End Select
            .SelectedIndex = 0
        End With
    End Sub


    ''' <summary>
    ''' The tariff-code check runs before RefType is looked at, so a matching code overrides the
    ''' reference type entirely.
    ''' </summary>
    Public Sub FillcboNRef09(ByVal cbo As System.Windows.Forms.ComboBox, ByVal RefType As OpusNRefType09, Optional ByVal TakstNr As String = "", Optional ByVal PasProsent As Integer = -1)


        '--- Langt time tillegg 501 Legetimetakst for tillegg pr påbegynte 15 minutter etter at det er benyttet 45 minutter av første time 
        '--- hadde prosent 40. Nå er 501 kun på 30.-
        If TakstNr = "501" Or TakstNr = "50130" Or TakstNr = "50120" Or TakstNr = "50115" Or TakstNr = "50110" Then
            ' For the five listed codes the item data is a number of minutes rather than a
            ' coverage code; 30 is selected first. Exit Sub skips the SelectedIndex line at the
            ' end, which is why the selection is set here.
            With cbo
                .Items.Clear()
                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("30 min.", 30))
                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("20 min.", 20))
                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("15 min.", 15))
                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("10 min.", 10))
                .SelectedIndex = 0
            End With
            Exit Sub
        End If

        Select Case RefType
            Case OpusNRefType09.Ingen, OpusNRefType09.Bitt
                With cbo
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("0%", 0))
                End With
            ' Uses the same PasProsent rules as FillcboNRef08: 0 gives "Ingen dekning", -2 gives
            ' "Ingen dekning" plus "Normal", and any other value gives "Normal" alone.
            Case OpusNRefType09.BittF
                With cbo

                    .Items.Clear()
                    If PasProsent = 0 Then

                        .Items.Clear()
                        .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ingen dekning", 0))
                    ElseIf PasProsent = -2 Then 'No full passenger cover; Pas 0% - Barn 100%.
                        .Items.Clear()
                        .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ingen dekning", 0))
                        .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))

                    Else

                        .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))

                    End If

                End With
            Case Else
                With cbo
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Halv", 6))

                End With
        End Select
        ' Each branch above adds at least one entry, so selecting index 0 cannot be out of range.
        cbo.SelectedIndex = 0
    End Sub


    Public Sub FillcboNRef19(ByVal cbo As System.Windows.Forms.ComboBox, ByVal RefType As OpusNRefType19, Optional ByVal TakstNr As String = "", Optional ByVal PasProsent As Integer = -1)

        ' Here only "501" and "50130" trigger the minutes list, which holds the single 30-minute
        ' entry; the codes 50120, 50115 and 50110 fall through to the RefType cases.
        If TakstNr = "501" Or TakstNr = "50130" Then
            With cbo
                .Items.Clear()
                .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("30 min.", 30))

                .SelectedIndex = 0
            End With
            Exit Sub
        End If

        Select Case RefType
            Case OpusNRefType19.Ingen, OpusNRefType19.Bitt
                With cbo
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("0%", 0))
                End With
            ' PasProsent = -1, the default, takes the Else path and leaves only "Normal" (3).
            Case OpusNRefType19.BittF
                With cbo

                    .Items.Clear()
                    If PasProsent = 0 Then

                        .Items.Clear()
                        .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ingen dekning", 0))
                    ElseIf PasProsent = -2 Then 'No full passenger cover; Pas 0% - Barn 100%.
                        .Items.Clear()
                        .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ingen dekning", 0))
                        .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))

                    Else

                        .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))

                    End If

                End With
            Case Else
                With cbo
                    .Items.Clear()
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Normal", 3))
                    .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Halv", 6))

                End With
        End Select
        ' Runs for every RefType path; the tariff-code path has already set its own selection and
        ' returned.
        cbo.SelectedIndex = 0
    End Sub

#End Region


    ''' <summary>
    ''' bUseEmpty is not read. No selection is set, so the caller chooses the entry.
    ''' </summary>
    Public Sub FillcboNRefusion(ByRef cbo As System.Windows.Forms.ComboBox, Optional ByVal bUseEmpty As Boolean = False)

        With cbo
            .Items.Clear()
            ' The order in the list differs from the codes, which run 0, 1, 4, 2, 5, 3. For
            ' example, "A - 100%" is at index 5 but carries 3, so a selection has to be mapped
            ' through its item data, not its position.
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("D - 0%", 0))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("C - 40%", 1))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("C - 60%", 4))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B - 75%", 2))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B - 90%", 5))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A - 100%", 3))
        End With

    End Sub

    ''' <summary>
    ''' Builds the same six entries with the same codes as FillcboNRefusion, but for a ListBox, and
    ''' also sets no selection.
    ''' </summary>
    Public Sub Fill_lstNRefusion(ByRef lst As System.Windows.Forms.ListBox, Optional ByVal bUseEmpty As Boolean = False)

        With lst
            .Items.Clear()
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("D - 0%", 0))
            '~ Eksempel pris 100. Refusjon 40%. Den (dekning) skal være  40 oppgjør på 60 kroner. Altså 100-40 ~
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("C - 40%", 1))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("C - 60%", 4))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B - 75%", 2))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("B - 90%", 5))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("A - 100%", 3))
        End With

    End Sub

    ''' <summary>
    ''' The codes match the positions, 0 to 2, so index 1 and code 1 both mean the "Inkl." entry.
    ''' </summary>
    Public Sub FillcboNTimeTillegg(ByRef cbo As System.Windows.Forms.ComboBox)
        With cbo
            .Items.Clear()
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ingen tannhelsesekr.", 0))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Inkl. tannhelsesekr.", 1))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ekstra tannhelsesekr.", 2))
            ' Unlike the other lists, the default here is the second entry rather than the first.
            .SelectedIndex = 1
        End With
    End Sub


    ''' <summary>
    ''' No selection is set after filling, so the caller decides which grade starts out shown.
    ''' </summary>
    Public Sub FillcboNoGrad(ByRef cbo As System.Windows.Forms.ComboBox)
        With cbo
            .Items.Clear()
            ' The code-0 entry comes first, and the grades follow with codes 1 to 5 in list order,
            ' so each grade's index equals its code.
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("", 0))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Meget god", 1))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("God", 2))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Middels", 3))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Mindre god", 4))
            .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Dårlig", 5))
        End With
    End Sub
End Module
