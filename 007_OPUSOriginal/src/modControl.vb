''' <summary>
''' Helpers for Windows Forms controls: they select all text in a box, style a box as an email
''' address when its text contains "@", limit date pickers to a fixed range, and find a combo box
''' item's index by item data or by shown text.
''' </summary>
Module modControl
    Public Sub selText(ByVal txtObj As TextBox)
        ' If setting the selection raises an error, the sub moves on without stopping.
        On Error Resume Next
        txtObj.SelectionStart = 0
        txtObj.SelectionLength = Len(txtObj.Text)
    End Sub
    Public Sub SetEmail(ByVal txtObj As TextBox)
        ' An "@" anywhere in the text counts as an address.
        If InStr(1, txtObj.Text, "@", CompareMethod.Text) > 0 Then
            txtObj.ForeColor = Color.Blue
            txtObj.Font = Microsoft.VisualBasic.Compatibility.VB6.FontChangeUnderline(txtObj.Font, True)
        Else
            txtObj.ForeColor = Color.Black
            txtObj.Font = Microsoft.VisualBasic.Compatibility.VB6.FontChangeUnderline(txtObj.Font, False)
        End If
    End Sub

    Public Sub FormatMSDate(ByRef MSDate As OPUS.UI.General.OpusDateTimePicker)
        MSDate.Format = DateTimePickerFormat.Short
        CType(MSDate, DateTimePicker).MinDate = New Date(1980, 1, 1)
        ' The upper limit is five years after the moment of the call, so each call can set a later
        ' limit.
        CType(MSDate, DateTimePicker).MaxDate = DateTime.Now.AddYears(5)
    End Sub

    Public Sub FormatMSDate(ByRef MSDate As DateTimePicker)
        MSDate.Format = DateTimePickerFormat.Short
        MSDate.MinDate = New Date(1980, 1, 1)
        MSDate.MaxDate = DateTime.Now.AddYears(5)
    End Sub

    Function controlFindInCombo(ByVal cboBox As System.Windows.Forms.ComboBox, _
                                ByVal SearchVal As Object, _
                                Optional ByVal InItemData As Boolean = True, _
                                Optional ByVal valIfNotFound As Short = -1) As Short

        On Error GoTo PROC_ERR

        ' This value is returned when no item matches.
        controlFindInCombo = valIfNotFound

        Dim i As Short
        For i = 0 To cboBox.Items.Count - 1
            If InItemData Then
                ' If SearchVal cannot convert to Integer, the error jumps to PROC_ERR, which
                ' returns valIfNotFound.
                If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboBox, i) = CInt(SearchVal) Then
                    Return i
                End If
            ElseIf cboBox.GetItemText(cboBox.Items(i)) = SearchVal Then
                Return i
            End If
        Next i

        Exit Function

PROC_ERR:
        Err.Clear()
        Return valIfNotFound

    End Function

End Module
