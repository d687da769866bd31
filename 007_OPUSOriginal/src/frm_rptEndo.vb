' frm_rptEndo, the window where an endodontic (or, with Traume, trauma) epicrisis is written (rptEndo.vb is its report, not
' this window). Journal's
' InitNyJrLn opens a new one for codes 22801/22250 (New, Traume, ShowDialog) and, when MainOpus.GLBLong is not zero
' afterwards, prints it with modEndo.PrintEndo(GLBEndoID, GLBLong, Traume); modPrintOuts' PrintEpicrisisEndo sets the ID of a
' journal row's epicrisis on the default instance and clicks cmdOK to print it. So OK on a new epicrisis saves one row of the
' rptEndo table and hands back its ID in JOURNAL1.GLBEndoID and the receiver (the Customer whose ActorID PrintEndo's
' FinnSpesialist reads) in GLBLong; OK on a saved one prints it; Cancel hands back 0 in both, as frmEpicrisis does. The row's
' columns are those PrintEndo reads (PID, BID, SID, Tann, FraDato, TilDato, Klinisk and the text columns 070 names: Diagnose,
' Terapi, Behandling, Prognose). The receiver is searched as frmEpicrisis searches its receiver.
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.DA

Friend Class frm_rptEndo
    Inherits OPUS.UI.General.frmBase

    Private Shared m_vb6FormDefInstance As frm_rptEndo

    Public Traume As Boolean
    Public ID As Integer
    Private _sID As Integer

    Public WithEvents cmdOK As New System.Windows.Forms.Button With {.Name = "cmdOK"}
    Public WithEvents cmdCancel As New System.Windows.Forms.Button With {.Name = "cmdCancel"}
    Public WithEvents cmdReceiver As New System.Windows.Forms.Button With {.Name = "cmdReceiver"}
    Public txtReceiver As New System.Windows.Forms.TextBox With {.Name = "txtReceiver", .ReadOnly = True}
    Public txtTann As New System.Windows.Forms.TextBox With {.Name = "txtTann"}
    Public dtpFraDato As New System.Windows.Forms.DateTimePicker With {.Name = "dtpFraDato", .Format = System.Windows.Forms.DateTimePickerFormat.Short}
    Public dtpTilDato As New System.Windows.Forms.DateTimePicker With {.Name = "dtpTilDato", .Format = System.Windows.Forms.DateTimePickerFormat.Short}
    Public txtKlinisk As New System.Windows.Forms.TextBox With {.Name = "txtKlinisk", .Multiline = True}
    Public txtDiagnose As New System.Windows.Forms.TextBox With {.Name = "txtDiagnose", .Multiline = True}
    Public txtTerapi As New System.Windows.Forms.TextBox With {.Name = "txtTerapi", .Multiline = True}
    Public txtBehandling As New System.Windows.Forms.TextBox With {.Name = "txtBehandling", .Multiline = True}
    Public txtPrognose As New System.Windows.Forms.TextBox With {.Name = "txtPrognose", .Multiline = True}

    Public Sub New()
        MyBase.New()
        Me.Name = "frm_rptEndo"
        Me.Text = "frm_rptEndo"
        Me.ClientSize = New System.Drawing.Size(520, 520)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Dim top As Integer = 10
        AddRow("lblReceiver", txtReceiver, top, 22) : txtReceiver.Width = 300
        cmdReceiver.SetBounds(430, top, 80, 22) : cmdReceiver.Text = "..." : Me.Controls.Add(cmdReceiver)
        top += 30 : AddRow("lblTann", txtTann, top, 22) : txtTann.Width = 60
        top += 30 : AddRow("lblFraDato", dtpFraDato, top, 22)
        top += 30 : AddRow("lblTilDato", dtpTilDato, top, 22)
        For Each box As System.Windows.Forms.TextBox In New System.Windows.Forms.TextBox() {txtKlinisk, txtDiagnose, txtTerapi, txtBehandling, txtPrognose}
            top += 30 : AddRow("lbl" & box.Name.Substring(3), box, top, 56)
            top += 34
        Next
        cmdOK.SetBounds(330, top + 10, 85, 25) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(425, top + 10, 85, 25) : cmdCancel.Text = "Avbryt"
        Me.Controls.Add(cmdOK) : Me.Controls.Add(cmdCancel)
        Me.AcceptButton = cmdOK : Me.CancelButton = cmdCancel
    End Sub

    Public Shared Property DefInstance() As frm_rptEndo
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frm_rptEndo()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frm_rptEndo)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ' A caption (its name) and its box, one row of the layout.
    Private Sub AddRow(ByVal labelName As String, ByVal box As System.Windows.Forms.Control, ByVal top As Integer, ByVal height As Integer)
        Dim caption As New System.Windows.Forms.Label With {.Name = labelName, .Text = labelName.Substring(3)}
        caption.SetBounds(10, top + 3, 110, 18)
        box.SetBounds(120, top, 390, height)
        Me.Controls.Add(caption)
        Me.Controls.Add(box)
    End Sub

    Private Sub frm_rptEndo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MainOpus.GLBLong = 0
        ' A trauma epicrisis prints the clinical text where an endodontic one prints the tooth.
        txtKlinisk.Enabled = Traume
        txtTann.Enabled = Not Traume
        If ID > 0 Then LoadEpicrisis()
    End Sub

    Private Sub LoadEpicrisis()
        Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("SELECT SID, Tann, FraDato, TilDato, Klinisk, Diagnose, Terapi, Behandling, Prognose FROM rptEndo WHERE ID = @ID", Nothing, New SqlParameter() {New SqlParameter("@ID", ID)}, Nothing, 30, CommandType.Text)
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = ds.Tables(0).Rows(0)
        _sID = CInt(DataKonv.IkkeNullTall(row("SID")))
        txtReceiver.Text = ReceiverName(_sID)
        txtTann.Text = DataKonv.IkkeNull(row("Tann")).ToString()
        If Not IsDBNull(row("FraDato")) Then dtpFraDato.Value = CDate(row("FraDato"))
        If Not IsDBNull(row("TilDato")) Then dtpTilDato.Value = CDate(row("TilDato"))
        txtKlinisk.Text = DataKonv.IkkeNull(row("Klinisk"))
        txtDiagnose.Text = DataKonv.IkkeNull(row("Diagnose"))
        txtTerapi.Text = DataKonv.IkkeNull(row("Terapi"))
        txtBehandling.Text = DataKonv.IkkeNull(row("Behandling"))
        txtPrognose.Text = DataKonv.IkkeNull(row("Prognose"))
    End Sub

    Private Function ReceiverName(ByVal actorID As Integer) As String
        Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("SELECT Title, FirstName, LastName FROM Customer WHERE ActorID = @ActorID", Nothing, New SqlParameter() {New SqlParameter("@ActorID", actorID)}, Nothing, 30, CommandType.Text)
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Dim row As DataRow = ds.Tables(0).Rows(0)
        Return Trim(DataKonv.IkkeNull(row("Title")) & " " & DataKonv.IkkeNull(row("FirstName")) & " " & DataKonv.IkkeNull(row("LastName")))
    End Function

    Private Sub cmdReceiver_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReceiver.Click
        Dim sID As Integer = OpenSearchWindow(sender, OPUS.Data.Main.ActorType.Patient, False, True, OPUS.Global.SearchType.None)
        If sID <> 0 Then
            _sID = sID
            txtReceiver.Text = ReceiverName(sID)
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            If ID > 0 Then
                ' A saved epicrisis is printed again as it stands.
                If _sID = 0 Then LoadEpicrisis()
                PrintEndo(ID, _sID, Traume)
            Else
                If _sID = 0 Then
                    UserMessage.ShowInformation(Me, LoadResString(3105))
                    Exit Sub
                End If
                Dim parameters As New List(Of SqlParameter) From {
                    New SqlParameter("@PID", GLBPID), New SqlParameter("@BID", pubWID), New SqlParameter("@SID", _sID),
                    New SqlParameter("@Tann", If(Traume OrElse Not IsNumeric(txtTann.Text), CObj(DBNull.Value), CObj(CShort(txtTann.Text)))),
                    New SqlParameter("@FraDato", dtpFraDato.Value.Date), New SqlParameter("@TilDato", dtpTilDato.Value.Date),
                    New SqlParameter("@Klinisk", txtKlinisk.Text), New SqlParameter("@Diagnose", txtDiagnose.Text),
                    New SqlParameter("@Terapi", txtTerapi.Text), New SqlParameter("@Behandling", txtBehandling.Text),
                    New SqlParameter("@Prognose", txtPrognose.Text)}
                ID = DatabaseFactory.ExecuteScalar("INSERT INTO rptEndo (PID, BID, SID, Tann, FraDato, TilDato, Klinisk, Diagnose, Terapi, Behandling, Prognose) " &
                    "VALUES (@PID, @BID, @SID, @Tann, @FraDato, @TilDato, @Klinisk, @Diagnose, @Terapi, @Behandling, @Prognose); SELECT CAST(SCOPE_IDENTITY() AS int)", Nothing, parameters)
            End If
            JOURNAL1.GLBEndoID = ID
            MainOpus.GLBLong = _sID
            Me.Close()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frm_rptEndo, cmdOK_Click")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        MainOpus.GLBLong = 0
        JOURNAL1.GLBEndoID = 0
        Me.Close()
    End Sub
End Class
