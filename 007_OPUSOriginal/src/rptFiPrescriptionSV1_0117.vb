' rptFiPrescriptionSV1_0117, the Finnish prescription (form SV1, version 01/17) that Reseptutskrift prints for Finland.
' Its caller sets bSwedish, the patient's name (txtPatientName) and birth date/identity number (txtDateOfBirth) and
' hands it to SetupPrescription and PrintReport. rptFPrescription is the Finnish prescription with bSwedish and the page
' titles in either language; this version is that report with the two patient fields the caller sets, placed where the
' older form has its first name and birth date boxes.
Public Class rptFiPrescriptionSV1_0117
    Inherits rptFPrescription

    Public WithEvents txtPatientName As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtDateOfBirth As DataDynamics.ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        txtPatientName = New DataDynamics.ActiveReports.TextBox()
        txtPatientName.Name = "txtPatientName"
        PlaceAt(txtPatientName, txtName1)
        txtDateOfBirth = New DataDynamics.ActiveReports.TextBox()
        txtDateOfBirth.Name = "txtDateOfBirth"
        PlaceAt(txtDateOfBirth, txtDateOfBirth1)
    End Sub

    Private Sub PlaceAt(ByVal box As DataDynamics.ActiveReports.TextBox, ByVal older As DataDynamics.ActiveReports.TextBox)
        box.Left = older.Left
        box.Top = older.Top
        box.Width = older.Width
        box.Height = older.Height
        box.Style = older.Style
        older.Visible = False
        Detail.Controls.Add(box)
    End Sub
End Class
