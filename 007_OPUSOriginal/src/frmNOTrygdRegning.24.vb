Imports OPUS.Global
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    Private _treatmentDate As String


   
    Private Sub cboEgenandelDato_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEgenandelDato.DropDown
        ' An empty picker opens on today's date rather than on the control's default value.
        If cboEgenandelDato.Value = Nothing Then
            cboEgenandelDato.Value = Today
        End If
    End Sub

    Private Sub optRettighet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRettighet.Click

    End Sub




    ''' <summary>
    ''' Lists the treatment dates of the patient in GLBPID that match the card, coverage and line
    ''' filters. It always clears lstDato first and, unlike VisDatoer14, applies no date cutoff.
    ''' </summary>
    Private Sub VisDatoer09(ByVal Regntype As Integer, ByVal Frikort As Boolean, Optional ByVal _Dato As String = "")
        Dim RS As ADODB.Recordset
        Dim SqlStr As String = ""
        Dim SqlStr2 As String = ""
        Dim SqlStr3 As String = ""
        If Frikort = True Then
            SqlStr2 = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
        Else
            SqlStr2 = " AND Debitering IN ('D')"
        End If
        ' Same coverage rules as in VisDatoer14: Regntype 7 matches Refusjon, Regntype 18 splits
        ' on ForhojdErs by ItemData 100, and other values add nothing.
        If Regntype = 7 Then
            SqlStr3 = " AND Refusjon=" & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
        ElseIf Regntype = 18 Then
            Select Case VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex)
                Case 100
                    SqlStr3 = " AND ForhojdErs <> 0"
                Case Else
                    SqlStr3 = " AND ForhojdErs = 0"
            End Select
        End If
        lstDato.Items.Clear()
        RS = New ADODB.Recordset
        ' A nonzero TVRID drops every other filter and lists only the dates tied to that TVRID.
        If TVRID = 0 Then
            Dim OrgKodeStr As String = ""

            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    OrgKodeStr = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    OrgKodeStr = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    OrgKodeStr = " AND (NOT (OrgKode IS NULL)) "
            End Select
            Dim gBID As String
            gBID = ""
            If lBID > 0 Then gBID = " BID = " & lBID & " AND "
            ' Lines are left out when they have a TVRID, Status P or STP, a Kode of zero or less,
            ' or no Hon. Grouping on the style 104 text gives one dd.mm.yyyy entry per day.
            SqlStr = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato " &
                     "FROM Journal " &
                     "WHERE " & gBID & "(RID = " & lRid & ")" & " AND " &
                     "(PID = " & GLBPID & ") AND " &
                     "(Kode > 0) AND " &
                     "(Fordeling = '" & Regntype & "')" & SqlStr2 & SqlStr3 &
                     " AND (NOT Status IN('P','STP')) AND (TVRID IS NULL) AND " &
                     " (InsuranceSystem =" & InsuranceSystem & ") AND (NOT (Hon IS NULL))" & OrgKodeStr &
                     "GROUP BY CONVERT(nchar(10), BehDato, 104) " & _
                     "ORDER BY CONVERT(nchar(10), BehDato, 104)"
        Else
            SqlStr = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato " & _
                     "FROM Journal " & _
                     "WHERE (TVRID = " & TVRID & ") " & _
                     "GROUP BY CONVERT(nchar(10), BehDato, 104) " & _
                     "ORDER BY CONVERT(nchar(10), BehDato, 104)"
        End If

        RS.Open(SqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not RS.EOF Then
            Do While Not RS.EOF
                If Not IsDBNull(RS.Fields("BehDato").Value) Then
                    lstDato.Items.Add((RS.Fields("BehDato").Value))
                End If
                RS.MoveNext()
            Loop
            lstDato.SelectedIndex = 0
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Does the same listing as VisDatoer09, but only for dates before Norsk.HelfoTimeRegDato. With
    ''' _clearList False it appends to what is already listed, and the selection is reset to the
    ''' first entry.
    ''' </summary>
    Private Sub VisDatoer14(ByVal Regntype As Integer, ByVal Frikort As Boolean, Optional ByVal _Dato As String = "", Optional ByVal _clearList As Boolean = True)
        Dim RS As ADODB.Recordset
        Dim SqlStr As String = ""
        Dim SqlStr2 As String = ""
        Dim SqlStr3 As String = ""
        ' With the card box ticked, only lines with Debitering F and a FKHon value are listed.
        ' Otherwise only Debitering D lines are listed.
        If Frikort = True Then
            SqlStr2 = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
        Else
            SqlStr2 = " AND Debitering IN ('D')"
        End If
        ' Regntype 7 narrows to the Refusjon value held as ItemData of the selected coverage
        ' entry. Regntype 18 splits on ForhojdErs: ItemData 100 means nonzero, and any other value
        ' means zero. Other Regntype values add no coverage filter.
        If Regntype = 7 Then
            SqlStr3 = " AND Refusjon=" & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
        ElseIf Regntype = 18 Then
            Select Case VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex)
                Case 100
                    SqlStr3 = " AND ForhojdErs <> 0"
                Case Else
                    SqlStr3 = " AND ForhojdErs = 0"
            End Select
        End If
        If _clearList = True Then
            ' lstDato_SelectedIndexChanged returns early when nothing is selected, which is the
            ' state right after this clear.
            lstDato.Items.Clear()
        End If
        RS = New ADODB.Recordset
        ' A nonzero TVRID lists every date tied to that TVRID. It ignores the card, Regntype,
        ' coverage, line type, BID and status filters built above, but the date cutoff still
        ' applies.
        If TVRID = 0 Then
            Dim OrgKodeStr As String = ""

            ' Begge adds no OrgKode condition. The other two keep only lines without an OrgKode or
            ' only lines with one.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    OrgKodeStr = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    OrgKodeStr = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    OrgKodeStr = " AND (NOT (OrgKode IS NULL)) "
            End Select

            Dim gBID As String
            gBID = ""
            ' BID is filtered only when lBID is positive. Zero or less lists the dates of every
            ' BID for this RID and patient.
            If lBID > 0 Then gBID = " BID = " & lBID & " AND "
            ' Only dates strictly before Norsk.HelfoTimeRegDato are listed. CONVERT style 104
            ' gives dd.mm.yyyy, ten characters, and grouping on that text yields one entry per
            ' calendar day however many lines fall on it.
            SqlStr = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato " &
                     "FROM Journal " &
                     "WHERE BehDato < CONVERT(nchar(10), '" & Norsk.HelfoTimeRegDato & "', 104) AND " & gBID & "(RID = " & lRid & ")" & " AND " &
                     "(PID = " & GLBPID & ") AND " &
                     "(Kode > 0) AND " &
                     "(Fordeling = '" & Regntype & "')" & SqlStr2 & SqlStr3 &
                     " AND (NOT Status IN('P','STP')) AND (TVRID IS NULL) AND " &
                     " (InsuranceSystem =" & InsuranceSystem & ") AND (NOT (Hon IS NULL))" & OrgKodeStr &
                     "GROUP BY CONVERT(nchar(10), BehDato, 104) " &
                     "ORDER BY CONVERT(nchar(10), BehDato, 104)"
        Else
            SqlStr = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato " &
                     "FROM Journal " &
                     "WHERE BehDato < CONVERT(nchar(10), '" & Norsk.HelfoTimeRegDato & "', 104) AND " &
                     "(TVRID = " & TVRID & ") " &
                     "GROUP BY CONVERT(nchar(10), BehDato, 104) " &
                     "ORDER BY CONVERT(nchar(10), BehDato, 104)"
        End If

        RS.Open(SqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not RS.EOF Then
            Do While Not RS.EOF
                If Not IsDBNull(RS.Fields("BehDato").Value) Then
                    lstDato.Items.Add((RS.Fields("BehDato").Value))
                End If
                RS.MoveNext()
            Loop
            ' After a clear the index moves from -1 to 0, which raises SelectedIndexChanged and
            ' draws the figures for the first listed date.
            lstDato.SelectedIndex = 0
        End If
        ' Lets the list repaint before control returns to the caller, which then reads
        ' SelectedItem.
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
