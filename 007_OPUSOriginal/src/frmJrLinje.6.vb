Option Strict Off
Option Explicit On
Imports OPUS.Global.OpusGlobal
Imports Rallavik.BusinessLogic

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase





    ''' <summary>
    ''' Resets the Finnish-only fields to the defaults SettAvListe uses for a rate that is not X-ray
    ''' or lab, and prices with an amount of 0.
    ''' </summary>
    Private Sub HideOptionalElements()
        Select Case OpusLang
            Case SupportedLanguages.fi_FI
                jrHandleInsurance = HandleMeasure.Normal
                hasSv3Connection = False
                grpSfNumber.Visible = False
                grpExaminationPurpose.Visible = False
                txtSv3Connection.Text = ""
                grpSv3Finland.Visible = False
                frameExaminationInterval.Visible = False
                SettFiPriser(0)
        End Select

        ShowDebit()
        ShowSpecialist()
    End Sub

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



    Private Sub txtMin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try

            ' The debit is recalculated only while the minutes field is shown.
            If Not txtMin.Visible Then Exit Sub
            SettDeb()
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.txtMin_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Only for Danish. The patient share is the total minus the subsidy. For example, tBel 500
    ''' with txtDKSFU 200 gives txtPat 300. With no total, the total is rebuilt as patient share
    ''' plus subsidy. A result of 0 or less leaves the field empty. bCalculating blocks nested
    ''' recalculation while tBel and txtPat are being written.
    ''' </summary>
    Private Sub txtDKSFU_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim bel As Double

        If OpusLang = SupportedLanguages.da_DK Then 'Bare DK
            If Not bCalculating Then
                bCalculating = True
                If IsNumeric(tBel.Text) Then
                    txtPat.Text = ""
                    bel = tBel.Text
                    If IsNumeric(txtDKSFU.Text) Then bel = bel - txtDKSFU.Text
                    If bel > 0 Then
                        txtPat.Text = bel
                    End If
                ElseIf IsNumeric(txtPat.Text) Then
                    tBel.Text = ""
                    bel = txtPat.Text
                    If IsNumeric(txtDKSFU.Text) Then bel = bel + txtDKSFU.Text
                    If bel > 0 Then
                        tBel.Text = bel
                    End If
                Else
                    tBel.Text = ""
                    txtPat.Text = ""
                End If
                bCalculating = False
            End If
        End If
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


    Private Function GetSv3ConnectableUsItems() As List(Of String)
        ' The web service is called only while the cached list is empty, so an empty result is
        ' fetched again on the next call.
        If sv3ConnectableUsItems.Count = 0 Then
            sv3ConnectableUsItems = OpusGlobal.Instance.DentalWebService.GetSv3ConnectableUsItems
        End If
        Return sv3ConnectableUsItems
    End Function

    ''' <summary>
    ''' Kela option 2 requires the internal code to be in the list from the web service. Option 3
    ''' requires group 26200 or 27500 and an internal code starting with "7P" or "8P". Math.Min
    ''' keeps Substring valid for codes shorter than two characters, and an empty code gives "",
    ''' which never matches.
    ''' </summary>
    Private Function ShowSv3ConnectGroupBox() As Boolean
        If _optFiKela_2.Checked Then
            Return GetSv3ConnectableUsItems().Contains(txtInternalCode.Text)
        ElseIf _optFiKela_3.Checked Then
            Dim sInternalCodeStart As String = txtInternalCode.Text.Substring(0, Math.Min(2, txtInternalCode.Text.Length))
            Return (GrpCode = 26200 OrElse GrpCode = 27500) AndAlso (sInternalCodeStart = "7P" OrElse sInternalCodeStart = "8P")
        Else
            Return False
        End If
    End Function

End Class
