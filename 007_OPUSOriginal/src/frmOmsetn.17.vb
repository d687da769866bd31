Imports OPUS.Global.OpusGlobal
Imports OPUS.Main
Imports Rallavik.BusinessLogic
Imports Rallavik.BusinessLogic.DA

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase

    Private Enum GridCons As Integer
        cPID = 0
        cPasNr = 1
        cDato = 2
        cNavn = 3
        cHon = 4
        cFKHon = 5
        cKontant = 6
        cKort = 7
        cKkort = 8
        cUtes = 9
        cBank = 10
        cPost = 11
        cFinInnt = 12
        cTap = 13
        cTekn = 14
        cSalg = 15
        cHonSpecialCounty = 16
        cUtesSpecialCounty = 17
        cFakturertSpecialCounty = 18
        cDiscount = 19
        cHonRedGrpD = 20
        cHonRedGrpG = 21
        cFK = 22
        cRenta = 23
        cCashKort = 24
        cFakturert = 25
        cSentrInnb = 26
        cMVA1 = 27
        cMVA2 = 28
        cAnBet = 29
        cInnbMotFakt = 30
        cFaktFK = 31
        cBetFK = 32
        cTapFK = 33
        cAdmBid = 34
        cRounding = 35
        cCorFK = 36
        cEcoExportId = 37
        ''' <summary>
        ''' cCol has the same value as cEcoExportId, the highest column index; adding a column after
        ''' 37 leaves cCol at 37 unless it is changed too.
        ''' </summary>
        cCol = 37
    End Enum


    Private Sub SetSwishLabel()
        Dim compareYear As Integer

        ' With chkTOM checked, the year comes from the end date; otherwise it comes from the start
        ' date. For example, a period from 15.12.2022 to 15.01.2023 shows Swish when chkTOM is
        ' checked and the resource 3331 caption when it is not.
        If chkTOM.CheckState = CheckState.Unchecked Then
            compareYear = cboDato_0.Value.Year
        Else
            compareYear = cboDato_1.Value.Year
        End If

        ' Periods whose compare year is before 2023 keep the old card caption; 2023 and later show
        ' the Swish caption.
        If compareYear < 2023 Then
            SS.Columns(GridCons.cCashKort).Caption = LoadResString(3331)
        Else
            SS.Columns(GridCons.cCashKort).Caption = ProjectResources.FAKTKVIT_Swish
        End If
    End Sub


End Class
