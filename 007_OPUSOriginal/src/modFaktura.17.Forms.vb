Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modFaktura.17.vb; they wait for members of left-out code PrintFaktura, PrintFakturaIs, PrintInvoice.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: CreateInterestInvoice: BC30002 Type 'frmInterestInvoice' is not defined.
Imports ADODB
Imports Rallavik.AutoReader
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modFaktura
    Public Sub CreateInterestInvoice(ByRef bAutoReader As Boolean, ByRef arrBet() As clsUOAutoReader.InterestInvoice2)
        On Error GoTo VisFeil
        Dim frmIntFaktura As frmInterestInvoice
        Dim lngIntFaktID As Integer
        Dim lngPid As Integer
        Dim lngBID As Integer
        Dim lngRid As Integer
        Dim lngBetID As Integer
        Dim lngJournalID As Integer
        Dim i As Integer
        'Sendes denne inn har man bare en betaling
        If arrBet Is Nothing Then
            i = -1
        Else
            i = UBound(arrBet)
        End If

        ' With no array i is −1, so neither loop runs.
        For x As Integer = 0 To i
            With arrBet(x)
                lngPid = .lngPID
                lngBID = .lngBID
                lngRid = .lngRID
                lngBetID = .lngBetID
                lngJournalID = .lngJournalID


            End With

            PasVelgRS(lngPid)
            ' Patients with Code1 of −32000 or −32001 get no interest invoice.
            If objPasRS.Code1 = -32000 Or objPasRS.Code1 = -32001 Then Continue For
            'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If WkrPrint.ID <> lngBID Or WkrPrint.RID <> lngRid Then
                'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                WkrPrint.IniWorker(lngBID, lngRid) 'Needs information in order to create record
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint.MoraRenteSats. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If IkkeNullTall(WkrPrint.MoraRenteSats) <= 0 Then Continue For 'No charge
            If CreateInterestRecord(bAutoReader, lngBetID, lngPid, lngIntFaktID, lngJournalID) Then
                frmIntFaktura = New frmInterestInvoice
                FakturaOption = "Rente"
                frmIntFaktura.bAutoReader = bAutoReader
                frmIntFaktura.lngBID = lngBID
                frmIntFaktura.lngRID = lngRid
                frmIntFaktura.lngPid = lngPid
                ' In AutoReader mode the form is shown modeless and Fakturer is called directly,
                ' with no user input. Otherwise the user works in a modal dialog.
                If bAutoReader Then
                    frmIntFaktura.Show()
                    frmIntFaktura.Fakturer()
                Else
                    frmIntFaktura.ShowDialog()
                End If
                ' prnFaktId is read only after the form has returned and is stored as this
                ' payment's invoice ID.
                arrBet(x).lngInvoiceID = prnFaktId
                frmIntFaktura = Nothing
                '**********************************
            End If
        Next x
        ' Cases 1, 4, 5 and Else pass the invoice to the print routine through prnFaktId rather
        ' than as an argument, so it is set just before each of those calls.
        prnFaktId = 0
        ' Printing runs as a second pass, only after every interest invoice has been created.
        For x As Integer = 0 To i
            With arrBet(x)
                lngIntFaktID = .lngInvoiceID
                ' A zero or negative ID means no interest was charged, so there is nothing to
                ' print.
                If lngIntFaktID <= 0 Then Continue For 'No charge no invoice
                lngPid = .lngPID
                lngBID = .lngBID
                lngRid = .lngRID
                lngBetID = .lngBetID
            End With
            'UPGRADE_WARNING: Couldn't resolve default property of object OpusLang. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Select Case OpusLang
                Case 1
                    prnFaktId = lngIntFaktID
                    If bSpecifiedPrintOut Then
                        'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        If WkrPrint.UtsPG Then
                            PrintSFaktura(True, False, bSSNInPrintout, False, False, False) 'Definere ikke ember og forside
                        Else
                            PrintSFaktura(True, False, bSSNInPrintout, True, False, False)
                        End If
                    Else
                        'UPGRADE_WARNING: Couldn't resolve default property of object WkrPrint. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        If WkrPrint.UtsPG Then
                            PrintSFaktura(False, False, bSSNInPrintout, False, False, False)
                        Else
                            PrintSFaktura(False, False, bSSNInPrintout, True, False, False)
                        End If
                    End If

                Case 2
                    PrintDFaktura(lngIntFaktID, 1, "", Nothing, Nothing, 0, False, Nothing)
                Case 3
                    PrintInvoice(lngIntFaktID, EnumInvoiceType.opEnumInterest, EnumPaymentType.opEnumOther, Nothing, 0, Nothing)
                Case 4
                    prnFaktId = lngIntFaktID
                    PrintFakturaIs(lngPid, 0, False, False)
                Case 5
                    prnFaktId = lngIntFaktID
                    PrintKwtInvoice()
                Case Else
                    prnFaktId = lngIntFaktID
                    PrintFaktura(lngPid, False)
            End Select
        Next x
        Exit Sub

' An error stops processing of any remaining payments, whether creation or printing.
VisFeil:
        VisErr("modFaktura, CreateInterestInvoice")
        Err.Clear()
    End Sub
End Module
