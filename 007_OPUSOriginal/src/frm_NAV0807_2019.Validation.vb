' Checks the sick-leave form before it is accepted and offers small input helpers for its fields.
' Stopp clears earlier marks, runs each rule in form order and flags bad controls through
' MySetError, which also sets the shared _hasError flag that Stopp returns. AddError appends text
' to a mark instead of replacing it. GetBarCode builds a fixed-width string from the first
' complete date period, and its length tells Stopp whether any period exists. The event handlers
' strip percent signs, toggle the diagnosis lookup buttons and copy a picked diagnosis into the
' code and text fields.
Imports OPUS.Original.mod_Tekniker

Partial Friend Class frm_NAV0807_2019
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Returns True when at least one rule failed. Clearing _hasError and all marks first means
    ''' each call judges only the current input, so a mark left over from an earlier run cannot
    ''' linger after the field has been corrected.
    ''' </summary>
    Private Function Stopp() As Boolean
        _hasError = False
        Me.ErrorProvider.ClearErrors()
        ErrorProvider.Clear()
        If Field_0.Checked = False Then
            MySetError(Field_0, "Punkt 0 når startet det legemeldte fraværet må fylles inn.")
        End If
        ' Index 0 or no selection counts as unanswered. Only indexes 1 and 2 also require a
        ' nonzero value in 2.4; index 3 and above skip that check.
        If Field_2_1.SelectedIndex <= 0 Then
            MySetError(Field_2_1, "Punkt 2.1 antall arbeidsgivere må velges.")
        ElseIf Field_2_1.SelectedIndex < 3 AndAlso BNum(Field_2_4.Text) = 0.0 Then
            MySetError(Field_2_4, "Punkt 2.4 må fylles ut med stillingsprosent.")
        End If
        Dim icd10Code1 As String = BStr(Field_3_1_2.Text)
        Dim icd10Text1 As String = BStr(Field_3_1_3.Text)
        ' Code system and diagnosis text are only required once a code is entered, so an empty
        ' diagnosis block passes. Index 2 is the choice that the dot rule and the lookup button
        ' are both tied to.
        If icd10Code1 <> "" Then
            If Field_3_1_1.SelectedIndex <= 0 Then
                MySetError(Field_3_1_1, "Punkt 3.1.1 må fylles ut med kodesystem.")
            End If
            If Field_3_1_1.SelectedIndex = 2 AndAlso Not icd10Code1.Contains(".") Then
                MySetError(Field_3_1_2, "Punkt 3.1.2 kode må inneholde en prikk för ICD-10 koder.")
            End If
            If icd10Text1 = "" Then
                MySetError(Field_3_1_3, "Punkt 3.1.3 diagnose må fylles ut.")
            End If
        End If
        Dim icd10Code2 As String = BStr(Field_3_2_2.Text)
        Dim icd10Text2 As String = BStr(Field_3_2_3.Text)
        If icd10Code2 <> "" Then
            If Field_3_2_1.SelectedIndex <= 0 Then
                MySetError(Field_3_2_1, "Punkt 3.2.1 må fylles ut med kodesystem.")
            End If
            If Field_3_2_1.SelectedIndex = 2 AndAlso Not icd10Code2.Contains(".") Then
                MySetError(Field_3_2_2, "Punkt 3.2.2 kode må inneholde en prikk för ICD-10 koder.")
            End If
            If icd10Text2 = "" Then
                MySetError(Field_3_2_3, "Punkt 3.2.3 diagnose må fylles ut.")
            End If
        End If

        ' Each period 4.x is optional, but once either of its two dates is checked, both must be.
        ' Each unchecked side is marked separately. Periods 4.1, 4.2 and 4.4 also require their
        ' extra field whenever the period is started.
        If Field_4_1_1.Checked OrElse Field_4_1_2.Checked Then
            If Not Field_4_1_1.Checked OrElse Not Field_4_1_2.Checked Then
                If Field_4_1_1.Checked = False Then
                    MySetError(Field_4_1_1, "Punkt 4.1.1 og 4.1.2 dato må velges og fylles ut.")
                End If
                If Field_4_1_2.Checked = False Then
                    MySetError(Field_4_1_2, "Punkt 4.1.1 og 4.1.2 dato må velges og fylles ut.")
                End If
            End If
            If BStr(Field_4_1_3.Text) = "" Then
                MySetError(Field_4_1_3, "Punkt 4.1.3 Innspill til arbeidsgiver må fylles ut.")
            End If
        End If
        If Field_4_2_1.Checked OrElse Field_4_2_2.Checked Then
            If Not Field_4_2_1.Checked OrElse Not Field_4_2_2.Checked Then
                If Field_4_2_1.Checked = False Then
                    MySetError(Field_4_2_1, "Punkt 4.2.1 og 4.2.2 dato må velges og fylles ut.")
                End If
                If Field_4_2_2.Checked = False Then
                    MySetError(Field_4_2_2, "Punkt 4.2.1 og 4.2.2 dato må velges og fylles ut.")
                End If
            End If
            If BNum(Field_4_2_3.Text) <= 0.0 Then
                MySetError(Field_4_2_3, "Punkt 4.2.3 Grad for sykmelding må fylles ut.")
            End If
        End If
        If Field_4_3_1.Checked OrElse Field_4_3_2.Checked Then
            If Not Field_4_3_1.Checked OrElse Not Field_4_3_2.Checked Then
                If Field_4_3_1.Checked = False Then
                    MySetError(Field_4_3_1, "Punkt 4.3.1 og 4.3.2 dato må velges og fylles ut.")
                End If
                If Field_4_3_2.Checked = False Then
                    MySetError(Field_4_3_2, "Punkt 4.3.1 og 4.3.2 dato må velges og fylles ut.")
                End If
            End If
        End If
        If Field_4_4_1.Checked OrElse Field_4_4_2.Checked Then
            If Not Field_4_4_1.Checked OrElse Not Field_4_4_2.Checked Then
                If Field_4_4_1.Checked = False Then
                    MySetError(Field_4_4_1, "Punkt 4.4.1 og 4.4.2 dato må velges og fylles ut.")
                End If
                If Field_4_4_2.Checked = False Then
                    MySetError(Field_4_4_2, "Punkt 4.4.1 og 4.4.2 dato må velges og fylles ut.")
                End If
            End If
            If BNum(Field_4_4_3.Text) <= 0.0 Then
                MySetError(Field_4_4_3, "Punkt 4.4.3 Oppgi antall dager i uken i perioden må fylles ut.")
            End If
        End If
        If Field_4_5_1.Checked OrElse Field_4_5_2.Checked Then
            If Not Field_4_5_1.Checked OrElse Not Field_4_5_2.Checked Then
                If Field_4_5_1.Checked = False Then
                    MySetError(Field_4_5_1, "Punkt 4.5.1 og 4.5.2 dato må velges og fylles ut.")
                End If
                If Field_4_5_2.Checked = False Then
                    MySetError(Field_4_5_2, "Punkt 4.5.1 og 4.5.2 dato må velges og fylles ut.")
                End If
            End If
        End If
        ' Points 11.1 and 11.2 are exclusive. When any start date in 4.1.1 to 4.4.1 lies before
        ' today, exactly one of them must be filled: the error fires when both are filled or
        ' neither is. Otherwise CheckField11 is set and both must stay empty. Start date 4.5.1 is
        ' not part of this test.
        Dim CheckField11 As Boolean
        If Field_4_1_1.Checked OrElse Field_4_2_1.Checked OrElse Field_4_3_1.Checked OrElse Field_4_4_1.Checked Then
            ' Now.Date drops the time, so a start date that is today does not count as being in
            ' the past.
            Dim today As Date = Now.Date
            Dim hasStartDateInPast As Boolean = False
            If IsBeforeRegDate(Field_4_1_1, today) Then hasStartDateInPast = True
            If IsBeforeRegDate(Field_4_2_1, today) Then hasStartDateInPast = True
            If IsBeforeRegDate(Field_4_3_1, today) Then hasStartDateInPast = True
            If IsBeforeRegDate(Field_4_4_1, today) Then hasStartDateInPast = True
            If hasStartDateInPast Then
                If (Field_11_1.Checked AndAlso Not String.IsNullOrWhiteSpace(Field_11_2.Text)) OrElse
                    (Not Field_11_1.Checked AndAlso String.IsNullOrWhiteSpace(Field_11_2.Text)) Then
                    MySetError(Field_11_1, "Ett av punktene 11.1 og 11.2 skal fylles ut dersom startdatoen i punktene 4.1.1 til 4.4.1 er tidligere enn dagens dato." & vbNewLine & "Merk: Både punkt 11.1 og 11.2 må ikke fullføres samtidig.")
                    MySetError(Field_11_2, "Ett av punktene 11.1 og 11.2 skal fylles ut dersom startdatoen i punktene 4.1.1 til 4.4.1 er tidligere enn dagens dato." & vbNewLine & "Merk: Både punkt 11.1 og 11.2 må ikke fullføres samtidig.")
                End If
            Else
                CheckField11 = True
            End If
        Else
            CheckField11 = True
        End If
        If CheckField11 Then
            If Field_11_1.Checked OrElse Not String.IsNullOrWhiteSpace(Field_11_2.Text) Then
                MySetError(Field_11_1, "Punkt 11.1 og 11.2 skal ikke fylles ut.")
                MySetError(Field_11_2, "Punkt 11.1 og 11.2 skal ikke fylles ut.")
            End If
        End If

        ' A name with no space splits into one element and is rejected. For example, "Kari" gives
        ' length 1 and fails, while "Kari Nordmann" gives length 2 and passes.
        If BStr(Field_12_2.Text) = "" Then
            MySetError(Field_12_2, "Punkt 12.2 må fylles ut.")
        ElseIf BStr(Field_12_2.Text).Split(" "c).Length <= 1 Then
            MySetError(Field_12_2, "Punkt 12.2 må inneholde både for- og etternavn.")
        End If
        If BStr(Field_12_4.Text) = "" Then
            MySetError(Field_12_4, "Punkt 12.4 må fylles ut.")
        End If
        If BStr(Field_12_5.Text) = "" Then
            MySetError(Field_12_5, "Punkt 12.5 må fylles ut.")
        End If
        If BStr(Field_12_6.Text) = "" Then
            MySetError(Field_12_6, "Punkt 12.6 må fylles ut.")
        ElseIf Not BStr(Field_12_6.Text).Contains(",") Then
            MySetError(Field_12_6, "Punkt 12.6 må inneholde komma før postnummeret.")
        Else
            ' Only the text after the last comma is checked, and it must contain a space. "Street
            ' 1, 1234 Town" leaves "1234 Town", which splits into 2 parts and passes. "Street 1,
            ' 1234" leaves "1234", which gives 1 part and fails.
            Dim address As String() = BStr(Field_12_6.Text).Split(","c)
            Dim part As String = address(address.Length - 1).Trim()
            If part.Split(" "c).Length <= 1 Then
                MySetError(Field_12_6, "Punkt 12.6 må inneholde både postnummer og by.")
            End If
        End If
        ' A complete string is 3 + 10 + 8 + 8 + 1 = 30 characters. GetBarCode returns an empty
        ' string when no period has both dates checked, so length 0 here means no period is set.
        If Len(GetBarCode()) <> 30 Then
            SetErrorMissingDatePeriod()
        End If
        Return _hasError
    End Function

    ''' <summary>
    ''' An unchecked picker never counts as being before the given date, whatever its Value holds.
    ''' </summary>
    Private Function IsBeforeRegDate(ByVal dateTimePicker As UI.General.OpusDateTimePicker, ByVal regDate As Date) As Boolean
        If (dateTimePicker.Checked AndAlso dateTimePicker.Value < regDate) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' AddError is used here so these text lines join any "dato må velges" message that an earlier
    ''' rule already put on the same picker, rather than overwriting it.
    ''' </summary>
    Private Sub SetErrorMissingDatePeriod()
        AddError(Field_4_1_1, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_1_2, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_2_1, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_2_2, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_3_1, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_3_2, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_4_1, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_4_2, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_5_1, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
        AddError(Field_4_5_2, "Det må settes datointervall på minimum ett av punktene 4.1 - 4.5.")
    End Sub

    ''' <summary>
    ''' Every rule failure passes through here, which is what makes Stopp's return value reliable.
    ''' Calling SetError directly would show the mark but leave _hasError False.
    ''' </summary>
    Private Sub MySetError(ctrl As Control, msg As String)
        ErrorProvider.SetError(ctrl, msg)
        _hasError = True
    End Sub

    ''' <summary>
    ''' If the control has no message yet, the new one is set as is. Otherwise the new message is
    ''' appended after a space.
    ''' </summary>
    Private Sub AddError(timePicker As UI.General.OpusDateTimePicker, message As String)
        Dim error1 As String = ErrorProvider.GetError(timePicker)
        If error1 = "" Then
            MySetError(timePicker, message)
            Exit Sub
        End If
        MySetError(timePicker, error1 & " " & message)
    End Sub

    ''' <summary>
    ''' The periods are tried in order 4.1 to 4.5, and the first one with both dates checked
    ''' supplies the start and end. Later complete periods are ignored.
    ''' </summary>
    Private Function GetBarCode() As String
        Dim dateStart As Date
        Dim dateEnd As Date
        If Field_4_1_1.Checked AndAlso Field_4_1_2.Checked Then
            dateStart = Field_4_1_1.Value
            dateEnd = Field_4_1_2.Value
        ElseIf Field_4_2_1.Checked AndAlso Field_4_2_2.Checked Then
            dateStart = Field_4_2_1.Value
            dateEnd = Field_4_2_2.Value
        ElseIf Field_4_3_1.Checked AndAlso Field_4_3_2.Checked Then
            dateStart = Field_4_3_1.Value
            dateEnd = Field_4_3_2.Value
        ElseIf Field_4_4_1.Checked AndAlso Field_4_4_2.Checked Then
            dateStart = Field_4_4_1.Value
            dateEnd = Field_4_4_2.Value
        ElseIf Field_4_5_1.Checked AndAlso Field_4_5_2.Checked Then
            dateStart = Field_4_5_1.Value
            dateEnd = Field_4_5_2.Value
        Else
            Return ""
        End If

        ' The layout is "000", then the current time as ddMMyyHHmm (10 characters), then the start
        ' and end dates as ddMMyyyy (8 each), then "0". InvariantCulture keeps the digits and
        ' their order independent of the user's regional settings.
        Return "000" + System.DateTime.Now.ToString("ddMMyyHHmm", System.Globalization.CultureInfo.InvariantCulture) + dateStart.ToString("ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture) + dateEnd.ToString("ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture) + "0"

    End Function

    ''' <summary>
    ''' Runs when focus leaves the field, so a typed "50%" is reduced to "50" before any later check
    ''' reads the value as a number.
    ''' </summary>
    Private Sub Field_2_4_Leave(sender As Object, e As System.EventArgs) Handles Field_2_4.Leave
        CheckField(Field_2_4)
    End Sub
    Private Sub Field_4_2_3_Leave(sender As Object, e As System.EventArgs) Handles Field_4_2_3.Leave
        CheckField(Field_4_2_3)
    End Sub

    ''' <summary>
    ''' When the value is not a date, the picker is unchecked and its Value is left unchanged.
    ''' Checked therefore reflects whether a date was loaded.
    ''' </summary>
    Private Sub SetDatePicker(dateTimePicker As UI.General.OpusDateTimePicker, dateField As Object)
        If IsDate(dateField) Then
            dateTimePicker.Value = CDate(dateField)
            dateTimePicker.Checked = True
        Else
            dateTimePicker.Checked = False
        End If
    End Sub

    Private Sub CheckField(textBox As UI.General.OpusTextBox)
        ' Replace removes every percent sign, not just a trailing one.
        If InStr(textBox.Text, "%") > 0 Then
            textBox.Text = Replace(textBox.Text, "%", "")
        End If
    End Sub

    ''' <summary>
    ''' The lookup button is shown only at index 2, the same code system for which the dot rule
    ''' applies.
    ''' </summary>
    Private Sub Field_3_1_1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Field_3_1_1.SelectedIndexChanged
        btnIcd10_3_1.Visible = Field_3_1_1.SelectedIndex = 2
    End Sub

    Private Sub Field_3_2_1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Field_3_2_1.SelectedIndexChanged
        btnIcd10_3_2.Visible = Field_3_2_1.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' The picked entry is split at its first space into code and diagnosis text. For example,
    ''' "A01.1 Some text" gives "A01.1" and "Some text". An entry with no space, or one starting
    ''' with a space (idx 0 or -1), leaves both fields unchanged.
    ''' </summary>
    Private Sub btnIcd10_3_1_Click(sender As Object, e As EventArgs) Handles btnIcd10_3_1.Click
        Dim code As String = GetIcd10Code()
        If code = "" Then
            Return
        End If
        Dim idx = code.IndexOf(" ")
        If idx > 0 Then
            Field_3_1_2.Text = code.Substring(0, idx)
            If Len(code) > idx Then
                Field_3_1_3.Text = code.Substring(idx + 1)
            End If
        End If
    End Sub

    Private Sub btnIcd10_3_2_Click(sender As Object, e As EventArgs) Handles btnIcd10_3_2.Click
        Dim code As String = GetIcd10Code()
        If code = "" Then
            Return
        End If
        Dim idx = code.IndexOf(" ")
        If idx > 0 Then
            Field_3_2_2.Text = code.Substring(0, idx)
            If Len(code) > idx Then
                Field_3_2_3.Text = code.Substring(idx + 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both globals are emptied before the dialog opens, so a value left over from an earlier pick
    ''' cannot be returned. The result is returned only when the dialog filled both GLBString and
    ''' GLBString2, and the form is disposed before they are read.
    ''' </summary>
    Private Function GetIcd10Code() As String
        Dim frm As New frm_VelgDiagnose
        GLBString = ""
        GLBString2 = ""
        frm.FormType = 0
        frm.ShowDialog()
        frm.Dispose()
        If GLBString <> "" And GLBString2 <> "" Then
            Return GLBString
        End If
        Return ""
    End Function


    ''' <summary>
    ''' Any selection from index 1 upward enables 3.3.2. Index 0 also clears its text, while no
    ''' selection (index -1) only disables it and keeps the text.
    ''' </summary>
    Private Sub Field_3_3_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Field_3_3_1.SelectedIndexChanged
        Field_3_3_2.Enabled = Field_3_3_1.SelectedIndex >= 1
        If Field_3_3_1.SelectedIndex = 0 Then
            Field_3_3_2.Text = ""
        End If
    End Sub
End Class
