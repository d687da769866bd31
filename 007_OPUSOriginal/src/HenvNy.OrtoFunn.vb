' Fills the lstFunn list from the patient's latest Journal entry with code 12200, joined to its
' kjoKlinisk row, turning stored numbers and choice codes into readable lines. It also handles the
' buttons that choose the _TilID actor. HentOrtoFunn reads the global patient ID GLBPID and the
' shared connection AdoCon. Each button handler opens a search window for an actor type, takes a
' positive GLBLong as the new _TilID and then calls HentHenvTil.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class HenvNy
	Inherits OPUS.UI.General.frmBase

    Private Sub HentOrtoFunn()

        Dim cmd As String
        Dim bTall As String
        Dim rs As New ADODB.Recordset

        On Error GoTo HentOrtoFunn_Error

        ' The list is cleared first, so a patient with no matching row ends up with an empty list
        ' rather than stale lines.
        lstFunn.Items.Clear()

        cmd = "SELECT Journal.Dato AS Dato, kjoKlinisk.* FROM Journal INNER JOIN kjoKlinisk ON Journal.RefTBID = kjoKlinisk.ID" & " WHERE Journal.Kode = " & 12200 & " AND Journal.PID=" & GLBPID & " ORDER By Journal.Dato"

        ' A client-side static cursor keeps the rows available after the connection is detached
        ' below, and it allows MoveLast.
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(cmd, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing
        If Not rs.EOF Then
            ' Rows come sorted by Dato ascending, so the last row is the most recent entry and
            ' earlier rows are ignored.
            rs.MoveLast()
            If Not IsDBNull(rs.Fields("Dato").Value) Then
                lbl(0).Text = lbl(0).Text & " " & VB6.Format(rs.Fields("Dato").Value, "Short Date")
            End If
            ' The value is shown as its offset from 10, with an explicit plus sign when positive:
            ' 13 gives "Horisontalt overbitt: +3", 7 gives "-3" from the number itself, and 10
            ' adds no line.
            If rs.Fields("Hoverbitt1").Value <> 10 Then
                bTall = IIf(CShort(rs.Fields("Hoverbitt1").Value - 10) > 0, "+", "")
                lstFunn.Items.Add("Horisontalt overbitt: " & bTall & (rs.Fields("Hoverbitt1").Value - 10))
            End If

            If rs.Fields("Hoverbitt2").Value <> "" Then
                lstFunn.Items.Add(rs.Fields("Hoverbitt2").Value)
            End If

            If rs.Fields("Voverbitt1").Value <> 10 Then
                bTall = IIf(CShort(rs.Fields("Voverbitt1").Value - 10) > 0, "+", "")
                lstFunn.Items.Add("Vertikalt overbitt: " & bTall & (rs.Fields("Voverbitt1").Value - 10))
            End If
            ' Codes 1 and 2 each add a fixed resource text; any other value adds nothing.
            Select Case rs.Fields("Voverbitt3").Value
                Case 1
                    lstFunn.Items.Add(LoadResString(5921))
                Case 2
                    lstFunn.Items.Add(LoadResString(5922))
            End Select

            If rs.Fields("Voverbitt2").Value <> "" Then
                lstFunn.Items.Add(rs.Fields("Voverbitt2").Value)
            End If

            ' bTall is reused as a text buffer, and clearing it first means an unmatched code
            ' leaves it empty so the check below adds no line. Codes 2 to 7 pair one of two
            ' prefixes with one of three suffixes; for example, 6 joins 5931 and 5933.
            bTall = ""
            Select Case rs.Fields("KryssSaks").Value
                Case 1
                    bTall = LoadResString(5929)
                Case 2
                    bTall = LoadResString(5930) & " " & LoadResString(5932)
                Case 3
                    bTall = LoadResString(5930) & " " & LoadResString(5933)
                Case 4
                    bTall = LoadResString(5930) & " " & LoadResString(5934)
                Case 5
                    bTall = LoadResString(5931) & " " & LoadResString(5932)
                Case 6
                    bTall = LoadResString(5931) & " " & LoadResString(5933)
                Case 7
                    bTall = LoadResString(5931) & " " & LoadResString(5934)
                Case 8
                    bTall = LoadResString(5956)
                Case 9
                    bTall = LoadResString(5957)
            End Select

            If bTall <> "" Then
                lstFunn.Items.Add(bTall)
            End If

            If rs.Fields("midtlinje1").Value <> 0 Then
                lstFunn.Items.Add(LoadResString(5839) & " I:" & rs.Fields("midtlinje1").Value)
            End If

            If rs.Fields("midtlinje2").Value <> 0 Then
                lstFunn.Items.Add(LoadResString(5839) & " II:" & rs.Fields("midtlinje2").Value)
            End If

            If rs.Fields("midtlinje3").Value <> 0 Then
                lstFunn.Items.Add(LoadResString(5839) & " III:" & rs.Fields("midtlinje3").Value)
            End If

            If rs.Fields("midtlinje4").Value <> 0 Then
                lstFunn.Items.Add(LoadResString(5839) & " IV:" & rs.Fields("midtlinje4").Value)
            End If

            ' Codes 1 to 4 each put the shared label 5847 and a colon before their own text.
            bTall = ""
            Select Case rs.Fields("Tvang2").Value
                Case 1
                    bTall = LoadResString(5847) & ": " & LoadResString(5941)
                Case 2
                    bTall = LoadResString(5847) & ": " & LoadResString(5942)
                Case 3
                    bTall = LoadResString(5847) & ": " & LoadResString(5943)
                Case 4
                    bTall = LoadResString(5847) & ": " & LoadResString(5944)
            End Select
            If bTall <> "" Then
                lstFunn.Items.Add(bTall)
            End If
            If rs.Fields("Tvang3").Value <> "" Then
                lstFunn.Items.Add(rs.Fields("Tvang3").Value)
            End If
            bTall = ""
            Select Case rs.Fields("PusteVane").Value
                Case 1
                    bTall = LoadResString(5939)
                Case 2
                    bTall = LoadResString(5940)
            End Select
            If bTall <> "" Then
                lstFunn.Items.Add(bTall)
            End If
        End If
        ' The recordset is closed whether or not a row was found.
        rs.Close()
        rs = Nothing

        Exit Sub
HentOrtoFunn_Error:
        Call VisErr("HenvNy, pbTil_Click")
        Err.Clear()

    End Sub

    Private Sub pbTil_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbTil.Click
        ' Index tells which button of the pbTil control array raised the event, and it selects the
        ' actor type and search mode.
        Dim Index As Short = pbTil.GetIndex(eventSender)

        On Error GoTo pbTil_Click_Error

        Dim nAO As OPUS.Data.Main.ActorType, nST As OPUS.[Global].SearchType

        Select Case Index
            Case 0 'pasient søk
                nAO = OPUS.Data.Main.ActorType.Pasient
                nST = OPUS.[Global].SearchType.DblClick
            Case 2 'søk på lege
                nAO = OPUS.Data.Main.ActorType.Lege
                nST = OPUS.[Global].SearchType.Navn
            Case Else
                'spesialbehandling
                If _oKode = 29392 Then
                    HentSpesialister()
                    Exit Sub
                End If
                nAO = OPUS.Data.Main.ActorType.Klinisk_avdeling
                nST = OPUS.[Global].SearchType.DblClick

        End Select

        OpenSearchWindow(eventSender, nAO, False, False, nST)

        ' Only a positive GLBLong replaces _TilID; otherwise the previous _TilID is kept, yet
        ' HentHenvTil still runs.
        If GLBLong > 0 Then
            _TilID = GLBLong
        End If

        HentHenvTil()

        Exit Sub
pbTil_Click_Error:
        Call VisErr("HenvNy, pbTil_Click")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Same flow as pbTil_Click for the Fagperson actor type, but without an error handler, so an
    ''' exception here propagates to the caller.
    ''' </summary>
    Private Sub _pbTil_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _pbTil_3.Click

        OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.Fagperson, False, False, OPUS.[Global].SearchType.DblClick)
        If GLBLong > 0 Then
            _TilID = GLBLong
        End If
        HentHenvTil()

    End Sub

End Class
