Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

    Dim m_lNoRefTakst As String
    Dim m_lNoRefSats As Integer

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()

    End Sub

    Private Sub cboAntall_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAntall.TextChanged
        Dim sCombo, sVerdi As String
        Dim x As Short
        sCombo = CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text
        ' Only one or two digits from 1 to 99 are accepted, so "0", "05" and "100" all fail.
        ' Example: "12" passes, "1a" does not.
        If sCombo Like "[1-9]" Or sCombo Like "[1-9][0-9]" Then
            ' Starts at index 1, so typing never selects the item at index 0.
            For x = 1 To 99
                sVerdi = VB6.GetItemString(Me.cboAntall, x)
                If sVerdi = sCombo Then
                    CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectedIndex = x
                    Exit For
                End If
            Next x
        Else
            ' Drops the last typed character. Setting Text raises TextChanged again, so each pass
            ' removes one more character until the text is valid or empty. Example: "1ab" becomes
            ' "1a", then "1".
            If sCombo <> "" Then CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text = VB.Left(sCombo, VB.Len(sCombo) - 1)
        End If
        ' Rewriting Text moves the caret, so it is put back at the end with nothing selected,
        ' letting typing carry on.
        CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectionStart = VB.Len(CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text)
        CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectionLength = 0

    End Sub












End Class
