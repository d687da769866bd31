Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase
    Dim arrGrid As OPUS.Rome.Service.OPUSXarrayDB

    ''' <summary>
    ''' Puts the surname of the customer whose ActorID equals ID into txtEgenandelTK. An ID of 0
    ''' clears the box without querying. No match also clears it.
    ''' </summary>
    Private Sub HentTK(ByVal ID As Integer)
        Dim RC As New ADODB.Recordset

        If ID <> 0 Then


            Dim sSQL As String
            ' ID is an Integer, so only a number is inserted into the query text.
            sSQL = "Select ActorID,LastName From Customer Where ActorID=" & ID
            RC.Open(sSQL, AdoCon)
            If Not RC.EOF Then
                txtEgenandelTK.Text = DataKonv.IkkeNull(RC.Fields("LastName").value)
            Else
                txtEgenandelTK.Text = ""
            End If
            ' Close runs only on the branch that opened the recordset. On the ID = 0 branch it was
            ' never opened.
            RC.Close()
        Else
            txtEgenandelTK.Text = ""
        End If

        RC = Nothing
    End Sub
    ''' <summary>
    ''' Same as HentTK, but matches on CustomerNo instead of ActorID. A caller must pass the
    ''' identifier kind that matches the method. 0 clears the box.
    ''' </summary>
    Private Sub HentTK2(ByVal ID As Integer)
        Dim RC As New ADODB.Recordset

        If ID <> 0 Then


            Dim sSQL As String
            ' Only LastName is read from the result. If more than one row matches, the first
            ' returned row wins.
            sSQL = "Select ActorID,LastName From Customer Where CustomerNo=" & ID
            RC.Open(sSQL, AdoCon)
            If Not RC.EOF Then
                txtEgenandelTK.Text = DataKonv.IkkeNull(RC.Fields("LastName").value)
            Else
                txtEgenandelTK.Text = ""
            End If
            RC.Close()
        Else
            txtEgenandelTK.Text = ""
        End If

        RC = Nothing
    End Sub




End Class
