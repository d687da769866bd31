Imports OPUS.Helfo.CalculationService
Imports OPUS.Kassa.Kassa
Imports OPUS.Original.JOURNAL1
Imports OPUS.UI.General.CodeBehindService
Imports Rallavik.ERecept

Imports OPUS.Global

Imports Rallavik.BusinessLogic
Imports OPUS.BusinessLogic.Enums


Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Seniorkontrakt"


    Private Function CreateSeDentalCareContractATBRecord(ByVal patientID As Integer, ByVal atbAmount As Decimal,
                                                         ByVal noOfATB As Integer, ByVal SeDentalCareContractMessageID As Integer,
                                                         ByVal AID As Integer,
                                                         ByVal stbAmount As Decimal) As Boolean
        Dim globalInstance As OpusGlobal = OpusGlobal.Instance()
        Dim FKTekst As String = "Ersättningsbegäran abonnemang"
        Dim PastText As String = "Ersättningsbegäran abonnemang ATB " & atbAmount & " utnyttjat"
        ' When both amounts are zero, both texts are the bare heading.
        If atbAmount = 0 AndAlso stbAmount = 0 Then PastText = FKTekst
        ' Each positive amount appends its part to both texts. The & operator formats the Decimal
        ' with the current culture, so 1.5 can appear as "1,5".
        If atbAmount > 0 Then
            FKTekst = FKTekst + ", ATB " & atbAmount & " utnyttjat"
            PastText = PastText + ", ATB " & atbAmount & " utnyttjat"
        End If
        If stbAmount > 0 Then
            FKTekst = FKTekst + ", STB " & stbAmount & " utnyttjat"
            PastText = PastText + ", STB " & stbAmount & " utnyttjat"
        End If
        Dim ASID As Integer = Svensk.FinnTVRPID(-32000)
        globalInstance.DentalWebService.CreateSeSubscriptionATBRecord(pubWID, pubCID, patientID, ASID, FKTekst, PastText, globalInstance.ActiveUser.UserID,
                                                                  noOfATB, atbAmount, SeDentalCareContractMessageID, AID, stbAmount)
    End Function
#End Region



    Private Sub DKMakeVisible(ByRef bYesNo As Boolean)
        '********************************************************
        'Purpose:   Sets labels and fields invisible or visible dependent
        '           upon if patient is under 18 or over 18 years
        'In:        Age
        'Out:       Label and Text (visibility)
        'Used in:   frmJrlinje.LoadJr. RadgrTTekste_Click, SaveData. ClearFields
        '********************************************************
        Try
            optPriceType0.Visible = bYesNo
            optPriceType1.Visible = bYesNo
            optPriceType3.Visible = bYesNo
            optPriceType4.Visible = bYesNo
            lblPriceType1.Visible = bYesNo
            lblPriceType3.Visible = bYesNo
            lblPriceType4.Visible = bYesNo
            ' When the other price types are hidden, type 2 is checked so that a hidden option
            ' cannot stay selected. optPriceType2 and lblPriceType2 are never hidden here.
            If Not bYesNo Then
                'default pricetype is Swedish rate
                optPriceType2.Checked = True
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.DKMakeVisible")
        End Try
    End Sub


    Private Sub ShowMVA(ByRef bShow As Boolean)
        '********************************************************
        'Purpose:   Show VAT
        'In:        Greupcode
        'Out:
        'Used in:   frmJrlinje.chkMva_Click, LoadData
        '********************************************************
        Try
            ' The flag works inversely: True hides the four fields and False shows them.
            txtDKdanmark.Visible = Not bShow
            lblDKdanmark.Visible = Not bShow
            lblDKSFU.Visible = Not bShow
            txtDKSFU.Visible = Not bShow
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.ShowMVA")
        End Try
    End Sub


    Private Sub ShowNoOf()
        '********************************************************
        'Purpose:  creates an array that holds all number of unit for the patient and selected treatment
        'Finds number of units, if any
        'In:
        'Out:       cbo
        'Used in:   SaveFields, LoadData,RadgrTTekst_Click, (optPriceType)frmJrlinje.optPriceType_Click,
        '           (SetDKPrices)frmJrlin.SetDKPrices
        'Uses:      NoOfUnits()()
        '********************************************************
        Try
            Dim bNoOf As Boolean
            If RateUsesNoOf(DataKonv.IkkeNullTall(GrpCode)) Then bNoOf = True
            If optPriceType0.Checked = True Then   'timetakst
                lMin.Visible = True
                lMin.text = LoadResString(3182)
                bNoOf = False
            End If

            ' For group 25500 under insurance system "200807", the normal and 67 compensation
            ' options need no count.
            If GrpCode = 25500 Then
                If optTVR2008.Checked OrElse optTVR2008Compensation67.Checked Then
                    If _insuranceSystem = "200807" Then
                        bNoOf = False
                    End If
                End If
            End If

            If bNoOf Then
                lMin.Visible = True
                lMin.text = LoadResString(3195)
                cboAntall.Visible = True
            Else
                lMin.Visible = False
                cboAntall.Visible = False
                ' The count is reset to the first entry so that a hidden count does not carry
                ' over. An empty list throws here, and the catch reports it.
                cboAntall.SelectedIndex = 0
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.ShowNoOf")
        End Try
    End Sub





End Class
