' Lets the user edit the Overskrift and Tekst fields of rptTekster rows one record at a time
' through the shared ADODB recordset. On load, the rows are refreshed through
' ACCESS.Update_rptTekster, the recordset is opened with the built query, and the current row is
' shown in the controls. Each navigation button writes the controls back to the current row before
' moving, then shows the new row. Closing saves the current row only if the recordset is open and
' positioned on a record.
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Friend Class frm_rptTekster
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' The recordset is opened in Load and shared by every handler; its cursor position is the row
    ''' shown in the controls.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Set from the constructor argument, which defaults to 0, and used both in the update call and
    ''' in the query's WHERE clause.
    ''' </summary>
    Private _businessLicenseId As Integer

    Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
        Try
            If rs IsNot Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then
                ' An empty result has both EOF and BOF true, so the save is skipped when there is
                ' no row to write to.
                If Not (rs.EOF OrElse rs.BOF) Then
                    UpdateRS()
                End If
                rs.Close()
            End If
            rs = Nothing
            Me.Close()
        Catch eventException As Exception
            ErrMod.VisErr(Me, eventException, "frm_rptTekster.cmdClose_Click")
        End Try
    End Sub

    Private Sub frm_rptTekster_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            Translate()
            Dim SQLquery As String
            Dim blnMinor As Boolean
            ' Updaterer galbemex tekster
            blnMinor = False
            ' This runs before the recordset is opened, so the query reads rows after the update.
            Call ACCESS.Update_rptTekster(blnMinor, _businessLicenseId)
            System.Windows.Forms.Application.DoEvents()

            rs = New ADODB.Recordset
            SQLquery = CreateReportTextQuery(_businessLicenseId)
            rs.Open(SQLquery, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ' If the query returns no rows, reading Fields at EOF raises an error, which the Catch
            ' below reports.
            FillForm()
        Catch eventException As Exception
            ErrMod.VisErr(Me, eventException, "frm_rptTekster_Load")
        End Try
    End Sub

    Sub New(Optional ByVal businessRID As Integer = 0)
        MyBase.new()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _businessLicenseId = businessRID
    End Sub
    ''' <summary>
    ''' With MinorType HMS and OpusLang 0, the query filters on pubCID and ignores businessRID.
    ''' Otherwise, for example, businessRID 5 with OpusLang 1 gives WHERE RID=5 AND Type &lt;&gt;
    ''' 200 AND Type &lt;&gt; 201 ORDER BY typetekst.
    ''' </summary>
    Private Function CreateReportTextQuery(Optional ByVal businessRID = 0) As String
        If OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.HMS AndAlso OpusLang = 0 Then
            Return "Select * FROM rptTekster WHERE RID=" & CStr(pubCID) & " ORDER BY TypeTekst"
        End If

        Dim builder As New System.Text.StringBuilder()
        builder.AppendLine("SELECT *")
        builder.AppendLine("FROM rpttekster")
        builder.AppendFormat("WHERE RID={0}{1}", businessRID, System.Environment.NewLine)
        Select Case OpusLang
            Case 1 ' TSB
                builder.AppendLine("AND Type <> 200")
                builder.AppendLine("AND Type <> 201")
            Case Else
                ' Intentionally do nothing.
        End Select
        builder.AppendLine("ORDER BY typetekst")
        Return builder.ToString()
    End Function

    Private Sub Translate()
        ' If a resource lookup fails, that caption keeps its designer text and the remaining
        ' captions are still set.
        On Error Resume Next
        Me.Text = LoadResString(3771)
        cmdClose.Text = LoadResString(4)
        Label5.Text = LoadResString(3772)
        Label3.Text = LoadResString(3773)
        Label1.Text = LoadResString(3774)
    End Sub

    Private Sub FillForm()
        Text2.Text = IkkeNull(rs.Fields("Overskrift").Value)
        Text1.Text = IkkeNull(rs.Fields("Tekst").Value)
        Label2.Text = IkkeNull(rs.Fields("TypeTekst").Value)
    End Sub

    ''' <summary>
    ''' TypeTekst is taken from a label, so it is written back with the value FillForm put there.
    ''' </summary>
    Private Sub UpdateRS()
        rs.Fields("Overskrift").Value = TilNull(Text2.Text, "")
        rs.Fields("Tekst").Value = TilNull(Text1.Text, "")
        rs.Fields("TypeTekst").Value = TilNull(Label2.Text, "")
        rs.Update()
    End Sub

    Private Sub cmdFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirst.Click
        Try
            ' Saving before the move keeps edits to the current row; otherwise they would be lost
            ' when FillForm overwrites the controls.
            UpdateRS()
            rs.MoveFirst()
            FillForm()
        Catch eventException As Exception
            ErrMod.VisErr(Me, eventException, "frm_rptTekster.cmdFirst_Click")
        End Try
    End Sub
    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        Try
            UpdateRS()
            rs.MovePrevious()
            ' Moving back from the first row lands on BOF, and MoveFirst restores a valid row
            ' before the controls are filled.
            If rs.BOF = True Then
                rs.MoveFirst()
            End If
            FillForm()
        Catch eventException As Exception
            ErrMod.VisErr(Me, eventException, "frm_rptTekster.cmdPrev_Click")
        End Try
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Try
            UpdateRS()
            rs.MoveNext()
            ' Moving past the last row lands on EOF, and MoveLast keeps the cursor on a row.
            If rs.EOF = True Then
                rs.MoveLast()
            End If
            FillForm()
        Catch eventException As Exception
            ErrMod.VisErr(Me, eventException, "frm_rptTekster.cmdNext_Click")
        End Try
    End Sub

    Private Sub cmdLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLast.Click
        Try
            UpdateRS()
            rs.MoveLast()
            FillForm()
        Catch eventException As Exception
            ErrMod.VisErr(Me, eventException, "frm_rptTekster.cmdLast_Click")
        End Try
    End Sub
End Class
