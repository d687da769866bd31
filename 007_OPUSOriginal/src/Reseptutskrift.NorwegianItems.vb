' Reseptutskrift's Norwegian prescription members, for their callers (cmdEdit_Click, txtArrayDefault_Leave, the combo
' and selected-list handlers) and for what reads their result (modResept.NOResept, which
' the Norwegian prescription reports print: the active entries' Resept and Dssn1-5; NORefreshLstRecSel reads LagreSom).
' An entry holds an Utskrifter row as SetValues shows it in the default fields: IndeksTekst (field 0) the prescription,
' TekstLinje1-5 (fields 1-5) the directions, SavedName (field 6) the name it is saved as.
Partial Friend Class Reseptutskrift

    ''' <summary>
    ''' The index in NOResept of the prescription ID, a new active entry when it has none.
    ''' </summary>
    Private Function NOItemIndex(ByVal receiptID As Integer) As Integer
        If NOResept Is Nothing Then ReDim NOResept(0)
        For i As Integer = 0 To UBound(NOResept)
            If NOResept(i).ID = receiptID Then Return i
        Next
        Dim n As Integer = UBound(NOResept)
        If NOResept(n).ID <> 0 Then
            n += 1
            ReDim Preserve NOResept(n)
        End If
        NOResept(n).ID = receiptID
        NOResept(n).Index = n
        NOResept(n).Aktiv = True
        Return n
    End Function

    ''' <summary>
    ''' The default fields, as edited, into the prescription's entry.
    ''' </summary>
    Private Sub NOSetItem(ByVal receiptID As Integer)
        If receiptID <= 0 Then Exit Sub
        Dim i As Integer = NOItemIndex(receiptID)
        NOResept(i).Resept = _txtDefault_0.Text
        NOResept(i).Dssn1 = _txtDefault_1.Text
        NOResept(i).Dssn2 = _txtDefault_2.Text
        NOResept(i).Dssn3 = _txtDefault_3.Text
        NOResept(i).Dssn4 = _txtDefault_4.Text
        NOResept(i).Dssn5 = _txtDefault_5.Text
        NOResept(i).LagreSom = _txtDefault_6.Text
    End Sub

    ''' <summary>
    ''' The prescription's entry shown in the default fields.
    ''' </summary>
    Private Sub NOShowItem(ByVal receiptID As Integer)
        Dim i As Integer = NOItemIndex(receiptID)
        _updatingData = True
        _txtDefault_0.Text = NOResept(i).Resept
        _txtDefault_1.Text = NOResept(i).Dssn1
        _txtDefault_2.Text = NOResept(i).Dssn2
        _txtDefault_3.Text = NOResept(i).Dssn3
        _txtDefault_4.Text = NOResept(i).Dssn4
        _txtDefault_5.Text = NOResept(i).Dssn5
        _txtDefault_6.Text = NOResept(i).LagreSom
        _updatingData = False
    End Sub

    ''' <summary>
    ''' The saved prescription (its Utskrifter row) read into its entry, which becomes active, and shown.
    ''' </summary>
    Private Sub NOSetDBItem(ByVal receiptID As Integer)
        If receiptID <= 0 Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = UpgradeSupport.AdoCon
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.CommandText = "SELECT IndeksTekst, TekstLinje1, TekstLinje2, TekstLinje3, TekstLinje4, TekstLinje5, SavedName FROM Utskrifter WHERE ID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , receiptID))
        Dim rs As New ADODB.Recordset
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            Dim i As Integer = NOItemIndex(receiptID)
            NOResept(i).Aktiv = True
            NOResept(i).Resept = IkkeNull(rs.Fields("IndeksTekst").Value)
            NOResept(i).Dssn1 = IkkeNull(rs.Fields("TekstLinje1").Value)
            NOResept(i).Dssn2 = IkkeNull(rs.Fields("TekstLinje2").Value)
            NOResept(i).Dssn3 = IkkeNull(rs.Fields("TekstLinje3").Value)
            NOResept(i).Dssn4 = IkkeNull(rs.Fields("TekstLinje4").Value)
            NOResept(i).Dssn5 = IkkeNull(rs.Fields("TekstLinje5").Value)
            NOResept(i).LagreSom = IkkeNull(rs.Fields("SavedName").Value)
            NOShowItem(receiptID)
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' The prescription's entry left out of the print (its saved row is read again after an edit).
    ''' </summary>
    Private Sub NOSetInactiveItem(ByVal receiptID As Integer)
        If NOResept Is Nothing Then Exit Sub
        For i As Integer = 0 To UBound(NOResept)
            If NOResept(i).ID = receiptID Then NOResept(i).Aktiv = False
        Next
    End Sub

    ''' <summary>
    ''' Empties the first and/or the second prescription (Sweden's two medicaments: the scroll bar's values 1 and 2).
    ''' </summary>
    Private Sub ClearItems(ByVal first As Boolean, ByVal second As Boolean)
        If first Then _prescr1.Reset()
        If second Then _prescr2.Reset()
    End Sub

    ''' <summary>
    ''' The medicament frame of the prescription the scroll bar picks: its label numbered as Translate numbers the first.
    ''' </summary>
    Private Sub LoadFrameMedicament()
        lblMedicament.Text = LoadResString(7654) & " " & Math.Max(1, scrollMedicament.Value)
    End Sub

End Class
