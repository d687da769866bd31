Imports OPUS.UI.General

Partial Module modGenEpikrise

    'En oppsummering av tennbehandlinger pasienten til nå har fått behandling for....


    Private Function FinnSpesialist(ByRef ID As Integer, ByRef rpt As rptGenEpikrise) As String
        ' Errors are skipped line by line, so a failing field leaves that part of the recipient
        ' block unset instead of stopping the print.
        On Error Resume Next
        Dim rs As ADODB.Recordset
        Dim sSQL As String
        Dim SpesN As String
        Dim SpesA1 As String

        sSQL = "SELECT CompanyName, Title, FirstName, LastName, Address1, Address2, PostalCode, City FROM Customer WHERE ActorID = " & ID

        rs = AdoCon.Execute(sSQL)

        If Not rs.EOF Then
            SpesN = DataKonv.IkkeNull(rs.Fields("CompanyName").Value)

            ' With a company name, S1 holds the company, S2 the person and S3 both address lines
            ' joined. Without one, S1 holds the person and the address lines go on separate rows.
            If Not String.IsNullOrWhiteSpace(SpesN) Then
                ' Trim strips only the ends. An empty middle part still leaves a double space.
                SpesA1 = Trim(DataKonv.IkkeNull(rs.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs.Fields("FirstName").Value) _
                         & " " & DataKonv.IkkeNull(rs.Fields("LastName").Value))

                FinnSpesialist = SpesN
                If String.IsNullOrWhiteSpace(SpesN) Then
                    FinnSpesialist = SpesA1
                ElseIf Not String.IsNullOrWhiteSpace(SpesA1) Then
                    ' Example result: "Company, Title First Last".
                    FinnSpesialist = SpesN & ", " & SpesA1
                End If

                rpt.S1.Text = SpesN
                rpt.S2.Text = SpesA1
                Dim Row2 As String = ""

                If Not IsDBNull(rs.Fields("Address1").Value) Then Row2 = rs.Fields("Address1").Value
                If Not IsDBNull(rs.Fields("Address2").Value) Then Row2 += ", " & rs.Fields("Address2").Value

                rpt.S3.Text = Row2
                If Not IsDBNull(rs.Fields("PostalCode").Value) Then rpt.S4.Text = rs.Fields("PostalCode").Value & " " & rs.Fields("City").Value
            Else 'Fylle opp på S2
                FinnSpesialist = Trim(DataKonv.IkkeNull(rs.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs.Fields("FirstName").Value) _
                         & " " & DataKonv.IkkeNull(rs.Fields("LastName").Value))
                rpt.S1.Text = FinnSpesialist
                If Not IsDBNull(rs.Fields("Address1").Value) Then rpt.S2.Text = rs.Fields("Address1").Value
                If Not IsDBNull(rs.Fields("Address2").Value) Then
                    rpt.S3.Text = rs.Fields("Address2").Value
                Else
                    ' Without Address2, the postal line moves up so no blank row is left.
                    rpt.S4.Top = rpt.S3.Top
                End If
                If Not IsDBNull(rs.Fields("PostalCode").Value) Then rpt.S4.Text = rs.Fields("PostalCode").Value & " " & rs.Fields("City").Value
            End If
        Else
            FinnSpesialist = vbNullString
        End If

        rs.Close()
        rs = Nothing

    End Function
End Module
