Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of Svensk.7.vb; they wait for members of left-out code TVRBasProtProt65.
Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Svensk
    Sub GetTVRComp(ByRef dCompensation As Double, ByRef dBas As Double, ByRef dProt As Double, ByRef dProt65 As Double, ByRef bTVR99 As Boolean, ByRef varTakstID As Object, ByRef varFordelning As Object, ByRef varHon As Object, ByRef varFKHon As Object, ByRef varFKHon2 As Object, ByRef bForhojdErs As Boolean, ByRef jrDato As Date, ByRef varKode As Object, ByRef varCodeX As Object, ByRef lngOrgKode As Integer)

        Dim bn65 As Boolean

        If (bTVR99 AndAlso (Not IsDBNull(varTakstID))) Then

            If (DataKonv.IkkeNull(varFordelning) = "F") Then
                ' With distribution "F" the fee is passed as all three amounts.
                TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, DataKonv.IkkeNullTall(varHon), DataKonv.IkkeNullTall(varHon), DataKonv.IkkeNullTall(varHon), bForhojdErs, varTakstID, True, dBas, dProt, dProt65, jrDato, varFordelning, DataKonv.IkkeNullTall(varKode), DataKonv.IkkeNullTall(varCodeX), lngOrgKode, bn65)
            Else
                TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, DataKonv.IkkeNullTall(varHon), DataKonv.IkkeNullTall(varFKHon), DataKonv.IkkeNullTall(varFKHon2), bForhojdErs, varTakstID, True, dBas, dProt, dProt65, jrDato, varFordelning, DataKonv.IkkeNullTall(varKode), DataKonv.IkkeNullTall(varCodeX), lngOrgKode, bn65)
            End If

            ' Later nonzero parts win: Prot65 over Prot over Bas. If all are zero, dCompensation
            ' is left unchanged.
            If (dBas <> 0) Then
                dCompensation = dBas
            End If
            If (dProt <> 0) Then
                dCompensation = dProt
            End If
            If (dProt65 <> 0) Then
                dCompensation = dProt65
            End If

        End If

    End Sub

    Sub TVRCalcAmounts(ByVal rs As Recordset, ByVal strFordelning As String, ByRef dblBasAmount As Double, ByRef dblProtAmount As Double, ByRef dblOtherAmount As Double, ByRef dblBasFKDir As Double, ByRef dblProtFKDir As Double, ByRef dblBasFKKar As Double, ByRef dblProtFKKar As Double, ByRef dblProtFKKar65 As Double, ByRef dblInngKarens As Double, ByRef dblInngKarens65 As Double)

        Dim dblFKKarens As Double
        Dim dblFKHon As Double
        Dim dblFKHon65 As Double
        Dim blnFKDir As Boolean
        Dim bn65 As Boolean

        ' Codes 1400 and 1401 only add RefHon to the karens totals (1401 to the 65 one) and are
        ' never sorted into a rate group.
        Select Case DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Kode").Value)
            Case 1401
                dblInngKarens65 = dblInngKarens65 + DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("RefHon").Value)
                Exit Sub
            Case 1400
                dblInngKarens = dblInngKarens + DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("RefHon").Value)
                Exit Sub
            Case Else
        End Select

        Select Case TypeOfTreatment((DataKonv.IkkeNullTall(rs.Fields("TakstID").Value)))
            Case 1
                '---Betalande är uppdelad i direkt och med ers.
                If (strFordelning = "D") Then
                    blnFKDir = True
                Else
                    blnFKDir = False
                End If

                ' When TakstID is null the call is skipped and the three locals stay 0, so only
                ' Hon reaches the totals.
                If (Not IsDBNull(rs.Fields("TakstID").Value)) Then
                    ' The paying group takes direct payment from strFordelning ("D"), while the
                    ' restart group below takes ForhojdErs and Fordeling from the row itself.
                    TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, DataKonv.IkkeNullTall(rs.Fields("Hon").Value), DataKonv.IkkeNullTall(rs.Fields("FKHon").Value), DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value), blnFKDir, rs.Fields("TakstID").Value, True, dblFKKarens, dblFKHon, dblFKHon65, CDate(rs.Fields("Dato").Value), strFordelning, DataKonv.IkkeNullTall(rs.Fields("Kode").Value), DataKonv.IkkeNullTall(rs.Fields("CodeX").Value), DataKonv.IkkeNullTall(rs.Fields("OrgKode").Value), bn65)
                End If
                dblProtAmount = dblProtAmount + DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                dblProtFKDir = dblProtFKDir + dblFKKarens
                dblProtFKKar = dblProtFKKar + dblFKHon
                dblProtFKKar65 = dblProtFKKar65 + dblFKHon65
            Case 2
                If (Not IsDBNull(rs.Fields("TakstID").Value)) Then
                    TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, DataKonv.IkkeNullTall(rs.Fields("Hon").Value), DataKonv.IkkeNullTall(rs.Fields("FKHon").Value), DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value), CBool(rs.Fields("ForhojdErs").Value), rs.Fields("TakstID").Value, True, dblFKKarens, dblFKHon, dblFKHon65, CDate(rs.Fields("Dato").Value), CStr(DataKonv.IkkeNull(rs.Fields("Fordeling").Value)), DataKonv.IkkeNullTall(rs.Fields("Kode").Value), DataKonv.IkkeNullTall(rs.Fields("CodeX").Value), DataKonv.IkkeNullTall(rs.Fields("OrgKode").Value), bn65)
                End If
                dblBasAmount = dblBasAmount + DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                dblBasFKDir = dblBasFKDir + dblFKKarens
                dblBasFKKar = dblBasFKKar + dblFKHon
            Case Else
                dblOtherAmount = dblOtherAmount + DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
        End Select

    End Sub
End Module
