Option Strict Off
Option Explicit On
Imports OPUS.Global.OpusGlobal
Imports Rallavik.BusinessLogic

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase





    ''' <summary>
    ''' The text present when the box got focus (_tempText) is protected. Backspace and Delete are
    ''' swallowed when the caret is inside it or at its end, and the caret is moved to the end, so
    ''' only newly added text can be removed.
    ''' </summary>
    Private Sub tTekst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If Not AllowDeleteTextInTextBox AndAlso tTekst.SelectionStart <= _tempText.Length Then
            Select Case e.KeyCode
                Case Keys.Back
                    e.Handled = True
                Case Keys.Delete
                    e.Handled = True
            End Select
            tTekst.SelectionStart = tTekst.Text.Length
        End If
    End Sub

    Private Sub tTekst_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' The caret goes to the end and the snapshot is taken on every entry, so the protected
            ' part is whatever text the box holds at that moment.
            tTekst.SelectionStart = Len(tTekst.Text)
            tTekst.SelectionLength = 0
            _tempText = tTekst.Text
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.tTekst_Enter")
        End Try
    End Sub



    ''' <summary>
    ''' Saves the root-canal measurements of canal rows 0 to 6 as one Endo row and returns its
    ''' identity. It returns 0 when nothing is saved or an error occurs.
    ''' </summary>
    Private Function LagreRensing() As Integer
        Try
            Dim strSql, strSql1, strSql2, sep As String
            Dim i As Integer
            Dim bNyRens As Boolean
            strSql = ""
            strSql1 = ""
            strSql2 = ""
            sep = ""
            ' A row is written only when at least one reamer field is filled. Length or reference
            ' values alone are not saved.
            For i = 0 To 6
                If frameEndo.Controls("tReamer" & i.ToString).Text <> "" Then
                    bNyRens = True
                    Exit For
                End If
            Next
            If bNyRens Then
                Dim tmpAdoCon As New ADODB.Connection
                tmpAdoCon.ConnectionString = AdoCon.ConnectionString
                tmpAdoCon.CommandTimeout = 200
                tmpAdoCon.Open()
                For i = 0 To 6
                    If frameEndo.Controls("tLengde" & i.ToString).Text <> "" Then
                        ' Column names are M1, M2 or M3 followed by the canal index. For example,
                        ' filling tLengde2 and tReamer2 gives the columns "M12, M22". Values are
                        ' stored as quoted strings with embedded quotes doubled.
                        strSql1 = strSql1 & sep & "M1" & i
                        If IsNumeric(frameEndo.Controls("tLengde" & i.ToString).Text) Then
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tLengde" & i.ToString).Text, "'", "''") & "'"
                        Else
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tLengde" & i.ToString).Text, "'", "''") & "'"
                        End If
                        ' The separator is set only after the first column, which keeps the column
                        ' list and the value list aligned.
                        sep = ", "
                    End If
                    If frameEndo.Controls("tReamer" & i.ToString).Text <> "" Then
                        strSql1 = strSql1 & sep & "M2" & i
                        If IsNumeric(frameEndo.Controls("tReamer" & i.ToString).Text) Then
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tReamer" & i.ToString).Text, "'", "''") & "'"
                        Else
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tReamer" & i.ToString).Text, "'", "''") & "'"
                        End If
                        sep = ", "
                    End If
                    If frameEndo.Controls("tRef" & i.ToString).Text <> "" Then
                        strSql1 = strSql1 & sep & "M3" & i
                        If IsNumeric(frameEndo.Controls("tRef" & i.ToString).Text) Then
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tRef" & i.ToString).Text, "'", "''") & "'"
                        Else
                            strSql2 = strSql2 & sep & "'" & Replace(frameEndo.Controls("tRef" & i.ToString).Text, "'", "''") & "'"
                        End If
                        sep = ", "
                    End If
                Next
                strSql = "INSERT INTO Endo (" & strSql1 & ") VALUES (" & strSql2 & ")"
                tmpAdoCon.Execute(strSql)
                ' @@IDENTITY is scoped to the connection, so it must be read on tmpAdoCon, the
                ' same connection that ran the insert.
                LagreRensing = DataKonv.IkkeNullTall(sqlGet("SELECT @@IDENTITY", True, tmpAdoCon))
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.LagreRensing")
        End Try
    End Function

End Class
