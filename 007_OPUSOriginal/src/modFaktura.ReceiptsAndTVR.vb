' Writes fixed-width claim records to a shared file writer, and fills and prints receipt reports
' plus one other report. PrintTVRToFile reads the FKassen rows joined to the journal for the
' invoice in prnFaktId. For each FKID it writes four lines (TH, T2, TP, TB) through fileWriterSE,
' then hands the group to PrintTVRLines. Each receipt routine needs prnFaktId above zero and takes
' header lines from WkrPrint for the current journal row in objJr. It reloads objPasRS when that
' holds another actor than GLBPID, prints through PrintUI and resets prnFaktId to zero, so every
' print uses up the selected invoice id.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Partial Public Module modFaktura
	
	
	




    ''' <summary>
    ''' Writes one block of records per FKID for the invoice in prnFaktId. iRec is a running line
    ''' count passed by reference: it grows by four per block, and PrintTVRLines then receives it.
    ''' </summary>
    Private Sub PrintTVRToFile(ByRef lngFaktID As Integer, ByRef iRec As Short)
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        Dim sSQL, sAvslutAktNr, sPremieGToverL, sMottagning, sBehTypeTandH As String
        Dim sVernefrish, sParentFkasseSendt, sTolvforetTandsjPGP As String
        Dim sLandskod, sPersNr, sVerif, sBarnetsTraffgDatum, sForbrukadeRakningssvenskarOrt As String
        Dim sBehNIDBelasnning, sBarnetsyttGlid As String
        Dim sBarnetsyttFordravning As String
        Dim sTandhjalpregLag, sBarnetsyttFrivTA As String
        Dim lngID As Integer

        ' Ordering by FKID and then Side DESC keeps each FKID's rows together. The check on lngID
        ' below relies on this, so only the first row of each group, the one with the highest
        ' Side, produces records.
        sSQL = "SELECT FKassen.* FROM FKassen INNER JOIN journal ON FKassen.FKID = journal.TVRID WHERE journal.FaktID = " & prnFaktId & " AND FKassen.RID = Journal.RID order by FKID, Side DESC"
        rs.Open(sSQL, AdoCon)
        Try
        ' Starting at zero makes the first row open a group, unless its FKID is itself zero.
        lngID = 0
        Dim sFil As String
        Dim sMemo, kunIdjmf As String
        
        While Not rs.EOF

            If lngID <> IkkeNullTall(rs.Fields("FKID").Value) Then
                lngID = CInt(IkkeNullTall(rs.Fields("FKID").Value))
                sMemo = ""
                sMemo = IkkeNull(rs.Fields("dMemo").Value)

                sVerif = SetJNfromBool(rs.Fields("ForProv").Value)
                sVerif = sVerif & SetJNfromBool(rs.Fields("Par9").Value)

                ' Both branches yield 15 characters, which keeps later columns in place. For
                ' example, dund11_12deb = 7 gives "J0007" plus ten spaces. Each "N0000" text is
                ' padded to ten characters ("TIDIGARE" plus two spaces, "ANNAT" plus five). Values
                ' over four digits keep only their last four.
                If rs.Fields("tund11_12").Value Then
                    sAvslutAktNr = "J" & VB.Right("0000" & rs.Fields("dund11_12deb").Value, 4) & Space(10)
                Else
                    sAvslutAktNr = "N0000"
                    If rs.Fields("tNej_0").Value Then
                        sAvslutAktNr = sAvslutAktNr & "TIDIGARE" & Space(2)
                    ElseIf rs.Fields("tNej_1").Value Then
                        sAvslutAktNr = sAvslutAktNr & "STÖD" & Space(6)
                    ElseIf rs.Fields("tNej_2").Value Then
                        sAvslutAktNr = sAvslutAktNr & "AKUT" & Space(6)
                    ElseIf rs.Fields("tNej_3").Value Then
                        sAvslutAktNr = sAvslutAktNr & "ANNAT" & Space(5)
                    Else
                        sAvslutAktNr = sAvslutAktNr & Space(10)
                    End If
                End If

                ' Always 21 characters: a T or F code plus the text padded or cut to 20. Any pRem
                ' other than 1 or 2 gives 21 spaces.
                If IkkeNullTall(rs.Fields("pRem").Value) = 1R Then
                    sPremieGToverL = "T" & Left(IkkeNull(rs.Fields("pRem_text").Value) & Space(20), 20)
                ElseIf IkkeNullTall(rs.Fields("pRem").Value) = 2R Then
                    sPremieGToverL = "F" & Left(IkkeNull(rs.Fields("pRem_text").Value) & Space(20), 20)
                Else
                    sPremieGToverL = Space(21)
                End If

                ' A non-null value is copied without padding. Only a null becomes the eight-space
                ' field.
                If Not IsDBNull(rs.Fields("ABStart").Value) Then
                    sMottagning = rs.Fields("ABStart").Value
                Else
                    sMottagning = Space(8)
                End If
                If Not IsDBNull(rs.Fields("AbEnd").Value) Then
                    sBehTypeTandH = rs.Fields("AbEnd").Value
                Else
                    sBehTypeTandH = Space(8)
                End If

                ' Zero-padded to ten digits, keeping the last ten, so 12345 becomes "0000012345".
                If Not IsDBNull(rs.Fields("FHPNo").Value) Then
                    sVernefrish = VB.Right(New String("0", 10) & rs.Fields("FHPNo").Value, 10)
                Else
                    sVernefrish = Space(10)
                End If

                sParentFkasseSendt = SetJNfromBool(rs.Fields("Konvpass").Value)
                sTolvforetTandsjPGP = SetJNfromBool(rs.Fields("EUESS").Value)
                ' Hyphens are removed first. The first two characters become sLandskod and the
                ' last ten become sPersNr, so "12345678-9012" gives "12" and "3456789012".
                sPersNr = Replace(rs.Fields("pPersNr").Value, "-", "")
                Dim strLand As String
                sLandskod = Left(sPersNr, 2)
                sPersNr = Right(sPersNr, 10)
                strLand = IkkeNull(rs.Fields("pFKLand").Value)
                kunIdjmf = IkkeNull(rs.Fields("pFKLand").Value)
                ' A two-letter, non-numeric pFKLand is written as the country and the second field
                ' is blanked. Otherwise the country becomes "SE" and the raw pFKLand value goes
                ' right-aligned into four characters, cut to its last four.
                If Len(strLand) = 2 And Not IsNumeric(strLand) Then
                    kunIdjmf = ""
                Else
                    strLand = "SE"
                End If
                ' TH line: a 10-digit TVRID, then start and stop dates as YYYYMMDD right-aligned
                ' in eight characters each, then sVerif, the 15- and 21-character fields, another
                ' date, a five-digit sum cut to its last five, and one space.
                sFil = "TH" & VB.Right(New String("0", 10) & rs.Fields("TVRID").Value, 10) & VB.Right(Space(8) & VB6.Format(rs.Fields("Behl_Start").Value, "YYYYMMDD"), 8) & VB.Right(Space(8) & VB6.Format(rs.Fields("Behl_Stopp").Value, "YYYYMMDD"), 8) & sVerif & sAvslutAktNr & sPremieGToverL & VB.Right(Space(8) & VB6.Format(rs.Fields("SenasteRaknDatum").Value, "YYYYMMDD"), 8) & VB.Right("00000" & rs.Fields("SummaAvdrKarens").Value, 5) & Space(1)
                ' Every line goes through the Windows CharToOemBuff conversion before being
                ' written, with the same string as both source and target.
                WINApi.CharToOemBuff(sFil, sFil, Len(sFil))
                fileWriterSE.WriteLine(sFil)

                ' T2 line: the name is padded or cut to 30, ClinicNo is right-aligned in eight,
                ' then come three flags and the ten-digit field, and eleven spaces close the line.
                sFil = "T2" & Left(IkkeNull(rs.Fields("BehandlandeTL_HY").Value) & Space(30), 30) & sMottagning & sBehTypeTandH & VB.Right(Space(8) & rs.Fields("ClinicNo").Value, 8) & SetJNfromBool(rs.Fields("LAF").Value) & SetJNfromBool(rs.Fields("LSP").Value) & SetJNfromBool(rs.Fields("HogKostnadsSkydd").Value) & sVernefrish & Space(11)
                WINApi.CharToOemBuff(sFil, sFil, Len(sFil))
                fileWriterSE.WriteLine(sFil)
                sFil = "TP" & sPersNr & Left(IkkeNull(rs.Fields("PNavn").Value) & Space(30), 30) & strLand & VB.Right(Space(4) & kunIdjmf, 4) & sParentFkasseSendt & sTolvforetTandsjPGP & sLandskod & Space(28)
                WINApi.CharToOemBuff(sFil, sFil, Len(sFil))
                fileWriterSE.WriteLine(sFil)

                ' Each amount is formatted by ConvertValToZeroVal at width six, except FK2_1,
                ' which uses five.
                sBarnetsTraffgDatum = ConvertValToZeroVal(IkkeNullTall(rs.Fields("p_0").Value), 6, 0, True, False)
                sBarnetsyttGlid = ConvertValToZeroVal(IkkeNullTall(rs.Fields("FK1_0").Value), 6, 0, True, False)
                sBarnetsyttFordravning = ConvertValToZeroVal(IkkeNullTall(rs.Fields("FK2_0").Value), 6, 0, True, False)
                sForbrukadeRakningssvenskarOrt = ConvertValToZeroVal(IkkeNullTall(rs.Fields("FK2_1").Value), 5, 0, True, False)
                sBarnetsyttFrivTA = ConvertValToZeroVal(IkkeNullTall(rs.Fields("FK2_2").Value), 6, 0, True, False)
                sBehNIDBelasnning = ConvertValToZeroVal(IkkeNullTall(rs.Fields("p_3").Value), 6, 0, True, False)
                sTandhjalpregLag = ConvertValToZeroVal(IkkeNullTall(rs.Fields("FK2_4").Value), 6, 0, True, False)

                sFil = "TB" & sBarnetsTraffgDatum & sBarnetsyttGlid & sBarnetsyttFordravning & sForbrukadeRakningssvenskarOrt & sBarnetsyttFrivTA & sBehNIDBelasnning & sTandhjalpregLag & Space(37)
                WINApi.CharToOemBuff(sFil, sFil, Len(sFil))
                fileWriterSE.WriteLine(sFil)
                ' Counts the four lines just written before PrintTVRLines continues, with the same
                ' counter and the group's memo.
                iRec = iRec + 4
                PrintTVRLines(lngID, iRec, sMemo)
            End If
            ' Advancing outside the group check skips the remaining rows of an FKID already
            ' written.
            rs.MoveNext()
        End While
        Finally
            ' Closes the recordset even when a write throws. The Open call sits before the Try, so
            ' a failure there never reaches this cleanup.
            rs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a failing step be skipped while the rest of the report is still
    ''' filled and printed.
    ''' </summary>
    Public Sub PrintMiniKvitteringIs(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        Dim rpt As rptIsMinikvittering
        On Error Resume Next
        If prnFaktId > 0 Then
            rpt = New rptIsMinikvittering
            With rpt
                ' Header lines come from the BID and RID of objJr's current row, so that recordset
                ' must already be on the invoice's journal record.
                WkrPrint.IniWorker(objJr.rs.Fields("BID").Value, objJr.rs.Fields("RID").Value)
                If kopia Then .lKopia.Visible = True
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .C7.Text = WkrPrint.PrintLine_Renamed(7)
                If Not WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                End If
                .KvittoNr.Text = objJr.rs.Fields("KvittNr").Value
                .Dato.Text = VB6.Format(Now, "Short Date")
                .Label4.Text = sTyp
                .SetSpes(Spes)
                ' Patient data is reloaded only when the cached actor differs. An ActorID of zero
                ' afterwards leaves the address lines untouched.
                If objPasRS.ActorID <> GLBPID Then
                    PasVelgRS(GLBPID)
                End If
                If objPasRS.ActorID <> 0 Then
                    .P1.Text = objPasRS.PasFNavn & Chr(32) & objPasRS.PasENavn
                    .P2.Text = objPasRS.PasAdr1
                    .P3.Text = objPasRS.PasAdr2
                    .P4.Text = objPasRS.PasPostNr & Chr(32) & objPasRS.PasPostSted
                End If
                ' With no second address line, the postal line moves up into its place so no blank
                ' gap is printed.
                If .P3.Text = "" Then .P4.Top = .P3.Top
                If objJr.rs.Fields("Hon").Value > 0 Then

                End If

            End With
            PrintUI.PrintReport(rpt, PrintType.ReVerReport)
            ' Clearing the id means a second call without a new selection shows message 4008
            ' instead of printing.
            prnFaktId = 0
            rpt = Nothing
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If
    End Sub

    ''' <summary>
    ''' Has no On Error handler, so any failing field or patient lookup raises to the caller. Line
    ''' six shows "Bk. " plus the account number instead of the sixth print line.
    ''' </summary>
    Public Sub PrintKvitteringIs(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        Dim rpt As rptIsKvittering
        If prnFaktId > 0 Then
            rpt = New rptIsKvittering
            With rpt
                WkrPrint.IniWorker(objJr.rs.Fields("BID").Value, objJr.rs.Fields("RID").Value)
                If kopia Then .lKopia.Visible = True
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                If WkrPrint.KtoNr <> "" Then
                    .C6.Text = "Bk. " & WkrPrint.KtoNr
                End If
                If Not WkrPrint.LogoType Is Nothing Then .Logo.Image = WkrPrint.LogoType
                .Spes = Spes
                .KvittoNr.Text = IkkeNullTall(objJr.rs.Fields("KvittNr").Value)
                .Dato.Text = VB6.Format(Now, "Short Date")
                .Label4.Text = sTyp
                If objPasRS.ActorID <> GLBPID Then
                    PasVelgRS(GLBPID)
                End If
                If objPasRS.ActorID <> 0 Then
                    .PasNr.Text = objPasRS.Code1
                    ' Barn til forráðamanns
                    If DateAdd(Microsoft.VisualBasic.DateInterval.Year, 18, objPasRS.PasFDato) > VB.Today Then
                        If objPasRS.PasAdr2 = "" Then
                            .P1.Text = "Til forráðamanns:"
                            .P2.Text = objPasRS.PasFNavn & Chr(32) & objPasRS.PasENavn
                            .P3.Text = objPasRS.PasAdr1
                        Else
                            .P1.Text = "Til forráðamanns: " & objPasRS.PasFNavn & Chr(32) & objPasRS.PasENavn
                            .P2.Text = objPasRS.PasAdr1
                            .P3.Text = objPasRS.PasAdr2
                        End If
                    Else
                        .P1.Text = objPasRS.PasFNavn & Chr(32) & objPasRS.PasENavn
                        .P2.Text = objPasRS.PasAdr1
                        .P3.Text = objPasRS.PasAdr2
                    End If
                    ' The postal line is filled for every loaded patient, whatever the layout
                    ' above.
                    .P4.Text = objPasRS.PasPostNr & Chr(32) & objPasRS.PasPostSted
                End If
                ' A positive Hon value replaces the header with resource string 7072.
                If objJr.rs.Fields("Hon").Value > 0 Then
                    .lblHeader.Text = LoadResString(7072)
                End If
                ' When KjOrt is set, the opening text is loaded as report text 300.
                If objWkr.KjOrt = True Then
                    .StartText.Text = HentRapportTekst(300)
                End If
            End With
            PrintUI.PrintReport(rpt, PrintType.ReVerReport)
            prnFaktId = 0

        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If
    End Sub

    ''' <summary>
    ''' Works like PrintMiniKvitteringIs on the rptMinikvittering layout, including the skipped
    ''' errors, the address shift and the reset of prnFaktId.
    ''' </summary>
    Public Sub PrintMiniKvittering(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        Dim rpt As rptMinikvittering
        On Error Resume Next

        If prnFaktId > 0 Then
            rpt = New rptMinikvittering
            With rpt
                WkrPrint.IniWorker(objJr.rs.Fields("BID").Value, objJr.rs.Fields("RID").Value)
                If kopia Then .lKopia.Visible = True
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .C7.Text = WkrPrint.PrintLine_Renamed(7)
                If Not WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                End If
                .KvittoNr.Text = objJr.rs.Fields("KvittNr").Value
                .Dato.Text = VB6.Format(Now, "Short Date")
                .Label4.Text = sTyp
                .SetSpes(Spes)
                If objPasRS.ActorID <> GLBPID Then
                    PasVelgRS(GLBPID)
                End If
                If objPasRS.ActorID <> 0 Then
                    .P1.Text = objPasRS.PasFNavn & Chr(32) & objPasRS.PasENavn
                    .P2.Text = objPasRS.PasAdr1
                    .P3.Text = objPasRS.PasAdr2
                    .P4.Text = objPasRS.PasPostNr & Chr(32) & objPasRS.PasPostSted
                End If
                If .P3.Text = "" Then .P4.Top = .P3.Top
                If objJr.rs.Fields("Hon").Value > 0 Then
                End If
            End With
            PrintUI.PrintReport(rpt, PrintType.ReVerReport)
            prnFaktId = 0
            rpt = Nothing
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If
    End Sub

    ''' <summary>
    ''' A nonzero invoice id takes precedence: the report then gets only FaktID, and TVRID and PID
    ''' are left unset. With On Error Resume Next, failures while setting up or printing are
    ''' skipped.
    ''' </summary>
    Public Sub PrintTVR99(ByRef PID As Integer, ByRef TVRID As Integer, ByRef RID As Integer, Optional ByRef lngFaktID As Integer = 0)
        Dim rpt As rptTVR99
        On Error Resume Next
        rpt = New rptTVR99
        With rpt
            If lngFaktID <> 0 Then
                .FaktID = lngFaktID
            Else
                .TVRID = TVRID
                .PID = PID
            End If
        End With
        PrintUI.PrintReport(rpt, PrintType.ReReport)
        rpt = Nothing
    End Sub

End Module
