' Groups helpers that classify rate numbers, normalise and check a short code, build fixed-width
' OCR payment lines, choose an output text file and total compensation amounts. TypeOfTreatment
' decides which running totals a row feeds in TVRCalcAmounts, and both TVRCalcAmounts and
' GetTVRComp rely on TVRBasProtProt65 to split an amount into three parts. TVRCalcAmounts reads
' the current row of MainOpus.objJr.rs as well as the passed recordset, so the caller must
' position both. SETVRTransferFile reads and writes setting 11000/24, so the saved value becomes
' the next starting folder.
Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Module Svensk




    ''' <summary>
    ''' Ranges are inclusive: 670 falls in 661 to 682 and gives 1, 95 gives 2, and 60 or 90 match no
    ''' range and give 0.
    ''' </summary>
    Function TypeOfTreatment(ByVal lngRateNo As Integer) As Integer
        Select Case lngRateNo
            Case 61 To 89, 661 To 682, 881 To 894
                'Betalande
                TypeOfTreatment = 1
            Case 11 To 56, 91 To 99
                'Starta om TVR
                TypeOfTreatment = 2
            Case Else
                'Avslut eller ingen påverkan
                TypeOfTreatment = 0
        End Select

    End Function

    ''' <summary>
    ''' Pads the input to four characters before the check: "5" becomes "0500", "12" becomes "1200",
    ''' and four characters pass unchanged. Length 3 or more than 4 leaves an empty string, which
    ''' fails the check. "12" returns 1200, while an unlisted code such as "1100" returns 0.
    ''' </summary>
    Function CheckFKNo(ByVal strFKNo As String) As Integer

        Dim strFK As String

        strFK = ""
        Select Case Len(strFKNo)
            Case 1
                strFK = "0" & strFKNo & "00"
            Case 2
                strFK = strFKNo & "00"
            Case 4
                strFK = strFKNo
        End Select

        If (ValidFKNo(strFK) = 1) Then
            CheckFKNo = CInt(strFK)
        Else
            CheckFKNo = 0
        End If

    End Function

    ''' <summary>
    ''' Returns 1 only for the listed strings; any other value, including an empty string, leaves
    ''' the default 0.
    ''' </summary>
    Private Function ValidFKNo(ByVal strFK As String) As Integer

        '1=Giltig, 0=ogiltig
        Select Case strFK
            Case "0100", "0300", "0400", "0500", "0600", "0700", "0800", "0900"
                ValidFKNo = 1
            Case "1000", "1200", "1296", "1300", "1410", "1490", "1700", "1800", "1900"
                ValidFKNo = 1
            Case "2000", "2100", "2200", "2300", "2400", "2500"
                ValidFKNo = 1
        End Select

    End Function


    ''' <summary>
    ''' Builds one line of fixed fields: a space, the reference right-aligned in 26, two spaces, the
    ''' whole units right-aligned in 8, a space, two fraction digits, three spaces, the MakeCheckOCR
    ''' value, 19 spaces and the account right-aligned in 8. Right() cuts longer values from the
    ''' left.
    ''' </summary>
    Function CreateSEOCRBG(ByVal strOCRRef As String, ByVal strBGAccount As String, ByVal dblAmount As Double) As String

        ' A failing step is skipped instead of raising, so the caller can get a partial or empty
        ' line.
        On Error Resume Next

        Dim strBG As String
        Dim dblAmount1 As Double

        strBG = Replace(strBGAccount, "-", "")
        strBG = Replace(strBG, ".", "")
        strBG = Replace(strBG, " ", "")
        ' Takes the whole units by dropping the last three characters (separator and two decimals)
        ' of the formatted amount: 250.75 formats as "250.75", becomes "250" and gives 250.
        dblAmount1 = CDbl(Left(VB6.Format(dblAmount, "#,##0.00"), Len(VB6.Format(dblAmount, "#,##0.00")) - 3))

        ' The fraction digits are the last two characters of the formatted amount, so 250.75 gives
        ' "75".
        CreateSEOCRBG = Space(1) & Right(Space(26) & strOCRRef, 26) & Space(2) & Right(Space(8) & dblAmount1, 8) & Space(1) & Right("00" & VB6.Format(dblAmount, "#,##0.00"), 2) & Space(3) & MakeCheckOCR(dblAmount) & " " & " " & Space(17) & Right(Space(8) & strBG, 8)

    End Function

    ''' <summary>
    ''' Same layout as CreateSEOCRBG, but with no leading space, only the rightmost 25 characters of
    ''' the padded reference, no two spaces before the 17, and the account right-aligned in 9.
    ''' </summary>
    Function CreateSEOCRPostGiro(ByVal strOCRRef As String, ByVal strPGAccount As String, ByVal dblAmount As Double) As String

        On Error Resume Next

        Dim strPG As String
        Dim dblAmount1 As Double

        strPG = Replace(strPGAccount, "-", "")
        strPG = Replace(strPG, ".", "")
        strPG = Replace(strPG, " ", "")
        dblAmount1 = CDbl(Left(VB6.Format(dblAmount, "#,##0.00"), Len(VB6.Format(dblAmount, "#,##0.00")) - 3))

        CreateSEOCRPostGiro = Right(Space(26) & strOCRRef, 25) & Space(2) & Right(Space(8) & dblAmount1, 8) & Space(1) & Right("00" & VB6.Format(dblAmount, "#,##0.00"), 2) & Space(3) & MakeCheckOCR(dblAmount) & Space(17) & Right(Space(9) & strPG, 9)

    End Function

    ''' <summary>
    ''' Sets strTransferFile and returns True only when the user confirms a file. A cancel returns
    ''' False and leaves the path empty. The default name uses GetProviderNo and the last four
    ''' characters of the zero-padded number.
    ''' </summary>
    Function SETVRTransferFile(ByVal lngTVRNo As String, ByRef strTransferFile As String, ByVal lngBID As Integer) As Boolean

        Dim cdlg As New SaveFileDialog

        Err.Clear()
        strTransferFile = ""

        Dim strDir As String

        strDir = ""
        strDir = OPUS.Global.OpusGlobal.Instance().Setting.GetSetting(11000, 24)
        ' A stored value with no backslash counts as no folder, which sends it to the fallback.
        If (InStr(strDir, "\") = 0) Then
            strDir = ""
        End If

        ' Falls back to a TVR folder under the application path, creating it when missing, whether
        ' the setting is empty or names a missing folder.
        If (Trim(strDir) = "") Then
            'Kanske nätverksenhet nedkopplad eller dyl.
            strDir = VB6.GetPath() & "\TVR"
            If (Dir(strDir, FileAttribute.Directory) = "") Then
                MkDir((strDir))
            End If
        Else

            If (Dir(strDir, FileAttribute.Directory) = "") Then
                strDir = VB6.GetPath() & "\TVR"
                If (Dir(strDir, FileAttribute.Directory) = "") Then
                    MkDir((strDir))
                End If
            End If
        End If
        If Err.Number Then
            strDir = VB6.GetPath() & "\TVR"
            If (Dir(strDir, FileAttribute.Directory) = "") Then
                MkDir((strDir))
            End If
            Err.Clear()
        End If

        Dim bFound As Boolean

        bFound = False

        With cdlg
            .Title = "Ange önskad placering av fil"
            .CheckPathExists = True
            .Filter = "(*.txt)|*.txt"
            .FileName = strDir & "\OPUSTvr" & GetProviderNo(lngBID) & "_" & Right("0000" & lngTVRNo, 4) & ".txt"
        End With
        Dim bSelected As Boolean
        ' Repeats until the user cancels, picks a new file or agrees to overwrite; answering No to
        ' the overwrite question opens the dialog again.
        While Not bFound
            Try

                If cdlg.ShowDialog = DialogResult.OK Then

                    bSelected = True

                    If cdlg.FileName <> "" Then strDir = cdlg.FileName


                    If Dir(strDir) <> "" Then
                        If UserMessage.ShowQuestion(LoadResString(7149)) = DialogResult.No Then
                            Cursor.Current = Cursors.Default
                        Else
                            bFound = True
                        End If
                    Else
                        bFound = True
                    End If
                Else
                    bSelected = False
                    bFound = True
                End If
            Catch ex As Exception
                ' After an exception, resets the dialog to the bare default name so the next pass
                ' starts clean.
                strDir = ""
                cdlg.FileName = "OPUSTvr" & GetProviderNo(lngBID) & "_" & Right("0000" & lngTVRNo, 4) & ".txt"
            End Try
        End While
        cdlg = Nothing

        'Dela upp i path och filnamn och spara.
        If bSelected Then
            Try
                ' Errors while saving are ignored, so a failed save never stops the chosen path
                ' from being returned.
                OPUS.Global.OpusGlobal.Instance().Setting.SaveSetting(11000, 24, CurDir(strDir))
            Catch
            End Try
            strTransferFile = strDir
        End If
        SETVRTransferFile = bSelected

    End Function



    ''' <summary>
    ''' Works only when bTVR99 is set and varTakstID is not null; otherwise every ByRef value is
    ''' left unchanged. Distribution "F" passes Hon in all three amount slots, and any other value
    ''' passes Hon, FKHon and FKHon2.
    ''' </summary>
    Sub GetTVRComp(ByRef dCompensation As Double, ByRef dBas As Double, ByRef dProt As Double, ByRef dProt65 As Double, ByRef bTVR99 As Boolean, ByRef varTakstID As Object, ByRef varFordelning As Object, ByRef varHon As Object, ByRef varFKHon As Object, ByRef varFKHon2 As Object, ByRef bForhojdErs As Boolean, ByRef jrDato As Date, ByRef varKode As Object, ByRef varCodeX As Object, ByRef lngOrgKode As Integer)

        Dim bn65 As Boolean

        If (bTVR99 AndAlso (Not IsDBNull(varTakstID))) Then

            If (DataKonv.IkkeNull(varFordelning) = "F") Then
                TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, DataKonv.IkkeNullTall(varHon), DataKonv.IkkeNullTall(varHon), DataKonv.IkkeNullTall(varHon), bForhojdErs, varTakstID, True, dBas, dProt, dProt65, jrDato, varFordelning, DataKonv.IkkeNullTall(varKode), DataKonv.IkkeNullTall(varCodeX), lngOrgKode, bn65)
            Else
                TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, DataKonv.IkkeNullTall(varHon), DataKonv.IkkeNullTall(varFKHon), DataKonv.IkkeNullTall(varFKHon2), bForhojdErs, varTakstID, True, dBas, dProt, dProt65, jrDato, varFordelning, DataKonv.IkkeNullTall(varKode), DataKonv.IkkeNullTall(varCodeX), lngOrgKode, bn65)
            End If

            ' The last non-zero part wins: dBas 100, dProt 0 and dProt65 40 give 40. If all three
            ' are zero, dCompensation keeps its incoming value.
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

    ''' <summary>
    ''' Adds one row into totals passed ByRef, so the caller must zero them and call once per row.
    ''' </summary>
    Sub TVRCalcAmounts(ByVal rs As Recordset, ByVal strFordelning As String, ByRef dblBasAmount As Double, ByRef dblProtAmount As Double, ByRef dblOtherAmount As Double, ByRef dblBasFKDir As Double, ByRef dblProtFKDir As Double, ByRef dblBasFKKar As Double, ByRef dblProtFKKar As Double, ByRef dblProtFKKar65 As Double, ByRef dblInngKarens As Double, ByRef dblInngKarens65 As Double)

        Dim dblFKKarens As Double
        Dim dblFKHon As Double
        Dim dblFKHon65 As Double
        Dim blnFKDir As Boolean
        Dim bn65 As Boolean

        ' The code comes from the current row of MainOpus.objJr.rs, not rs; codes 1400 and 1401
        ' add that row's RefHon to a karens total and skip the rest.
        Select Case DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Kode").Value)
            Case 1401
                dblInngKarens65 = dblInngKarens65 + DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("RefHon").Value)
                Exit Sub
            Case 1400
                dblInngKarens = dblInngKarens + DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("RefHon").Value)
                Exit Sub
            Case Else
        End Select

        ' Type 1 adds Hon to dblProtAmount and all three parts to the prot totals. Type 2 adds Hon
        ' to dblBasAmount and only the first two parts, dropping the third. Any other type adds
        ' only Hon to dblOtherAmount.
        Select Case TypeOfTreatment((DataKonv.IkkeNullTall(rs.Fields("TakstID").Value)))
            Case 1
                '---Betalande är uppdelad i direkt och med ers.
                If (strFordelning = "D") Then
                    blnFKDir = True
                Else
                    blnFKDir = False
                End If

                If (Not IsDBNull(rs.Fields("TakstID").Value)) Then
                    TVRBasProtProt65(UpgradeSupport.objPas.PasFDato, DataKonv.IkkeNullTall(rs.Fields("Hon").Value), DataKonv.IkkeNullTall(rs.Fields("FKHon").Value), DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value), blnFKDir, rs.Fields("TakstID").Value, True, dblFKKarens, dblFKHon, dblFKHon65, CDate(rs.Fields("Dato").Value), strFordelning, DataKonv.IkkeNullTall(rs.Fields("Kode").Value), DataKonv.IkkeNullTall(rs.Fields("CodeX").Value), DataKonv.IkkeNullTall(rs.Fields("OrgKode").Value), bn65)
                End If
                ' The split locals start at zero on each call, so a null TakstID adds Hon but zero
                ' parts.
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
