Option Strict Off
Option Explicit On
' Reseptutskrift's printing members: Print asks IsMedChosen before it
' prints, and LagResept hands the Swedish (rptSeRecept2021) and the Finnish SV1 (rptFPrescription's rptFiPrescriptionSV1_0117)
' prescriptions to SetupPrescription for their medicine fields, which no caller fills. The medicines are the form's two
' prescriptions (_prescr1, _prescr2: the scroll bar's 1 and 2) as OppdaterJournal writes them into the journal.
Partial Friend Class Reseptutskrift

    ''' <summary>
    ''' True when the country's prescription holds a medicine to print: the Danish text lines, the Icelandic medicine names,
    ''' the Swedish and Finnish prescriptions' names, else (Norway and the countries that print its form) a selected
    ''' prescription in the list.
    ''' </summary>
    Private Function IsMedChosen() As Boolean
        Select Case _opusDbCountry
            Case OPUS.Main.OpusCountry.Denmark
                For i As Integer = 0 To 4
                    If Trim(txtArrayDenmark(i).Text) <> "" Then Return True
                Next
                Return False
            Case OPUS.Main.OpusCountry.Iceland
                Return Trim(txtNameOfMedicine1.Text) <> "" Or Trim(txtNameOfMedicine.Text) <> ""
            Case OPUS.Main.OpusCountry.Sweden, OPUS.Main.OpusCountry.Finland
                Return Trim(_prescr1.Name_Renamed) <> "" Or Trim(_prescr2.Name_Renamed) <> ""
            Case Else
                Return lstReceiptSelected.Items.Count > 0
        End Select
    End Function

    ''' <summary>The prescription of the index: 0 the first, 1 the second.</summary>
    Private Function PrescriptionAt(ByVal index As Integer) As PrescrItem
        Return If(index = 0, _prescr1, _prescr2)
    End Function

    ''' <summary>
    ''' The Swedish prescription's medicine (one a form): the prescription at the index, its special strength and quantity
    ''' when it is a special prescription.
    ''' </summary>
    Private Sub SetupPrescription(ByVal rpt As rptSeRecept2021, ByVal index As Integer)
        Dim p As PrescrItem = PrescriptionAt(index)
        rpt.txtMed1.Text = p.Name_Renamed
        rpt.txtMedForm1.Text = p.Type
        rpt.txtDescription1.Text = p.Description
        rpt.txtNoOf1.Text = p.Times
        rpt.txtInterval1.Text = p.Interval
        If p.Special Then
            rpt.txtSpecStrength1.Text = p.SpecStrengthNumbers & " " & p.SpecStrengthText
            rpt.txtSpecAmount1.Text = p.SpecQuantityNumbers & " " & p.SpecQuantityText
        Else
            rpt.txtStrength1.Text = p.Strength
            rpt.txtAmount1.Text = p.Amount
        End If
    End Sub

    ''' <summary>
    ''' The Finnish prescription's two medicines (from the index on): each its medicine line and its dosage line, the
    ''' patient's weight and the use the first one is for.
    ''' </summary>
    Private Sub SetupPrescription(ByVal rpt As rptFPrescription, ByVal index As Integer)
        Dim p1 As PrescrItem = PrescriptionAt(index)
        Dim p2 As PrescrItem = If(index = 0, _prescr2, New PrescrItem())
        rpt.txtPrescription1_1.Text = Trim(p1.Name_Renamed & " " & p1.Type & " " & p1.Strength & " " & p1.Amount)
        rpt.txtPrescription1_2.Text = p1.Description
        rpt.txtPrescription2_1.Text = Trim(p2.Name_Renamed & " " & p2.Type & " " & p2.Strength & " " & p2.Amount)
        rpt.txtPrescription2_2.Text = p2.Description
        rpt.txtWeight1.Text = p1.PatWeight
        rpt.chkUse0.Checked = (p1.TypeOfUse = 0)
        rpt.chkUse1.Checked = (p1.TypeOfUse = 1)
        rpt.chkUse2.Checked = (p1.TypeOfUse = 2)
        rpt.chkUse3.Checked = (p1.TypeOfUse = 3)
    End Sub

End Class
