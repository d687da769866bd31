Option Strict Off
Option Explicit On

Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmEndreJrTn
	Inherits OPUS.UI.General.frmBase
	Dim Tann As Short

	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click

        Me.Close()

	End Sub

	Private Sub frmEndreJrTn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Translate()
        If (UpgradeSupport.OpusLang = 4) Then
            JOURNAL1.FillcboISO3950Sites(cboJaw, True)
            cboJaw.Width = 160
            cboJaw.Enabled = True
        Else
            JOURNAL1.FillJawCbo(cboJaw, True)
        End If
        Tann = CShort(DataKonv.IkkeNullTall(objJr.rs.Fields("Tann").Value))

        setTenner()

        On Error Resume Next
        ' Stored values above 48 are shifted down by 40, so 55 checks button 15 and 85 checks
        ' button 45. A value with no button raises an error that is skipped, which leaves no
        ' button checked.
        If Tann > 0 Then
            If Tann > 48 Then
                Tann = Tann - 40
            End If
            rb(Tann).Checked = True
        End If
        SetJaw(Tann)

    End Sub


    Private Sub FillToothPosition()
        Dim x, y As Short
        For x = 1 To 4
            For y = 1 To 8
                cboToothPosition.Items.Add(x * 10 + y)
            Next y
        Next x
    End Sub

    Private Sub SetToothPosition(ByRef sTP As String)

        Dim x As Short
        If sTP <> "" Then
            For x = 0 To cboToothPosition.Items.Count - 1
                If cboToothPosition.Items(x).ToString = sTP Then
                    cboToothPosition.SelectedIndex = x
                End If
            Next
        End If

    End Sub

	Private Sub SetJaw(ByRef intTooth As Short)
        On Error Resume Next

        Dim x As Short
        Dim intJaw As Short

		If UpgradeSupport.OpusLang = 4 Then
            If IsNumeric(DataKonv.IkkeNull(objJr.rs.Fields("Jaw").Value)) Then
                lblJaw.Visible = True
                cboJaw.Visible = True

                intJaw = objJr.rs.Fields("Jaw").Value

                For x = 0 To cboJaw.Items.Count - 1
                    If VB6.GetItemData(cboJaw, x) = intJaw Then
                        cboJaw.SelectedIndex = x
                        Exit For
                    End If
                Next
            End If

        Else
            Select Case DataKonv.IkkeNullTall(objJr.rs.Fields("Jaw").Value)
                Case 1, 2
                    lblJaw.Visible = True
                    cboJaw.Visible = True

                    Select Case intTooth

                        ' Teeth 11–28, 51–55 and 61–65 map to jaw 1, and teeth 31–48, 71–75 and
                        ' 81–85 map to jaw 2. With no tooth, the stored jaw is kept and the user
                        ' may change it. Any other value leaves intJaw at 0, so nothing is
                        ' selected.
                        Case 11 To 28, 51 To 55, 61 To 65
                            intJaw = 1

                        Case 31 To 48, 71 To 75, 81 To 85
                            intJaw = 2

                        Case 0
                            intJaw = CShort(DataKonv.IkkeNullTall(objJr.rs.Fields("Jaw").Value))
                            cboJaw.Enabled = True

                    End Select

                    For x = 0 To cboJaw.Items.Count - 1
                        If VB6.GetItemData(cboJaw, x) = intJaw Then
                            cboJaw.SelectedIndex = x
                            Exit For
                        End If
                    Next
            End Select
        End If

    End Sub


    Private Sub rb_CheckedChanged(sender As Object, e As EventArgs) Handles rb31.CheckedChanged, rb32.CheckedChanged, rb33.CheckedChanged, rb34.CheckedChanged, rb35.CheckedChanged, rb36.CheckedChanged, rb37.CheckedChanged, rb38.CheckedChanged, rb48.CheckedChanged, rb47.CheckedChanged, rb46.CheckedChanged, rb45.CheckedChanged, rb44.CheckedChanged, rb43.CheckedChanged, rb42.CheckedChanged, _
        rb41.CheckedChanged, rb21.CheckedChanged, rb22.CheckedChanged, rb23.CheckedChanged, rb24.CheckedChanged, rb25.CheckedChanged, rb26.CheckedChanged, rb27.CheckedChanged, rb28.CheckedChanged, rb18.CheckedChanged, rb17.CheckedChanged, rb16.CheckedChanged, rb15.CheckedChanged, rb14.CheckedChanged, rb13.CheckedChanged, rb12.CheckedChanged, rb11.CheckedChanged


        If (sender.Checked) Then
            sender.Forecolor = Color.Blue
            sender.BackColor = Color.White
            sender.FlatAppearance.BorderSize = 1

            Tann = CShort(sender.Tag)
            ' Once a tooth is picked, the jaw follows from that tooth instead of the combo.
            cboJaw.Enabled = False
            If UpgradeSupport.OpusLang = 4 Then
            Else
                SetJaw(Tann)
            End If
        Else
            sender.Forecolor = Color.Black
            sender.BackColor = Color.Transparent
            sender.FlatAppearance.BorderSize = 1
        End If
    End Sub

    Private Sub setTenner()
        Dim i As Short
        Dim tennlabel As String

        i = 11
        ' Captions are only set for indices 11–18, 21–28, 31–38 and 41–48. After 18, 28 and 38 the
        ' loop adds 3, so 18 becomes 21.
        Do While i < 49
            tennlabel = Journal.DefInstance(200, 200).Status1.TnLCaption(i)
            Len(tennlabel)
            rb(i).Text = tennlabel
            Select Case i
                Case 18
                Case 28
                Case 38
                Case Else
                    GoTo Fortsett
            End Select
            i = i + 3
            Continue Do
Fortsett:
            i = i + 1
        Loop

    End Sub
    Private Sub Translate()

        On Error Resume Next

        Text = LoadResString(3031)
        AvbrytPB.Text = LoadResString(2)
        OKPB.Text = LoadResString(3)
        lblJaw.Text = LoadResString(4128)

    End Sub
End Class
