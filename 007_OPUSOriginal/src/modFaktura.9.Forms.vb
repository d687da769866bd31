Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modFaktura.9.vb; they wait for the forms/reports rptIsKvittering, rptIsMinikvittering, rptMinikvittering, rptTVR99 (issues 14, 15); members of left-out code HentRapportTekst, PrintReport, PrintTVRLines.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Module modFaktura
    Public Sub PrintTVR99(ByRef PID As Integer, ByRef TVRID As Integer, ByRef RID As Integer, Optional ByRef lngFaktID As Integer = 0)
        Dim rpt As rptTVR99
        On Error Resume Next
        rpt = New rptTVR99
        With rpt
            ' A non-zero invoice id takes precedence, and TVRID and PID are then not set.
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

    Public Sub PrintMiniKvitteringIs(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        Dim rpt As rptIsMinikvittering
        On Error Resume Next
        If prnFaktId > 0 Then
            rpt = New rptIsMinikvittering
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
                ' The bank account line prints only when an account number is set.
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
                        ' With no second address line, the guardian label gets its own line.
                        ' Otherwise it shares the name line so the address still fits P1–P4.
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
                    .P4.Text = objPasRS.PasPostNr & Chr(32) & objPasRS.PasPostSted
                End If
                ' A positive Hon replaces the default header with text 7072.
                If objJr.rs.Fields("Hon").Value > 0 Then
                    .lblHeader.Text = LoadResString(7072)
                End If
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
                ' Reloads the patient only when the loaded one is not GLBPID. An ActorID of 0
                ' afterwards leaves the address fields empty.
                If objPasRS.ActorID <> GLBPID Then
                    PasVelgRS(GLBPID)
                End If
                If objPasRS.ActorID <> 0 Then
                    .P1.Text = objPasRS.PasFNavn & Chr(32) & objPasRS.PasENavn
                    .P2.Text = objPasRS.PasAdr1
                    .P3.Text = objPasRS.PasAdr2
                    .P4.Text = objPasRS.PasPostNr & Chr(32) & objPasRS.PasPostSted
                End If
                ' Moves the postcode line up into the empty P3 slot so no blank line shows.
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

End Module
