' Stores, shows and exports images held in the kjoBilder table for the current GLBPID/pubWID pair,
' in two panes that can be browsed independently. Load opens a client-side connection, sets the
' short layout, calls HentData and translates captions. HentData opens two recordsets on the same
' query and fills each pane through VisData, which sets the date and memo boxes and shows the
' image by writing the field bytes to a temp file. New, delete and save act on rs1's current row.
' Memo edits are tracked by IsDirty and written back to rs1 when a memo box loses focus.
Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frm_KjOrtBilder
	Inherits UI.General.frmBase

    Private Shared m_vb6FormDefInstance As frm_KjOrtBilder
    Private Shared m_InitializingDefInstance As Boolean

	''' <summary>
	''' FileLength, Numblocks, LeftOver and i hold the chunk-copy state used by VisBilde; FileLength
	''' is also set by NewImage.
	''' </summary>
	Private FileLength As Integer
    Private Numblocks As Short
    Private LeftOver As Integer
    Private i As Short
    Const BlockSize As Short = 100

    ''' <summary>
    ''' Both recordsets run the same query on tmpCon but keep their own cursor, so each pane moves
    ''' through the rows without affecting the other.
    ''' </summary>
    Dim rs1 As Recordset
    Dim rs2 As Recordset
    Dim tmpCon As Connection
    Dim Diskfile1 As String
    ''' <summary>
    ''' Set by any memo text change and cleared by VisData and by a successful save in
    ''' txtTekst_Leave.
    ''' </summary>
    Dim IsDirty As Boolean

    Public Sub New()
        MyBase.New()
        ' Only the first instance can become the default one, either while DefInstance is creating
        ' it or when this form's type declares the assembly's entry point; a failing reflection
        ' lookup is ignored.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As frm_KjOrtBilder
        Get
            ' A closed form is disposed, so asking again after a close builds a fresh instance;
            ' the flag makes the constructor register it.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frm_KjOrtBilder()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frm_KjOrtBilder)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub NewImage()
        On Error GoTo ErrHandler

        Dim st As Stream
        Dim Diskfilename As String = ""
        Dim FileKuhl As New OpenFileDialog
        FileKuhl.Title = LoadResString(5204)
        FileKuhl.FileName = ""
        FileKuhl.Filter = "JPEG|*.jpg;*.jpeg|GIF|*.gif|Bitmap|*.bmp"
        FileKuhl.FilterIndex = 0
        FileKuhl.CheckPathExists = True
        FileKuhl.CheckFileExists = True

        ' On cancel Diskfilename stays empty, so no row is added, but HentData below still reloads
        ' both panes.
        If FileKuhl.ShowDialog = Windows.Forms.DialogResult.OK Then
            Diskfilename = FileKuhl.FileName
            FileLength = FileLen(FileKuhl.FileName)
        End If

        If Diskfilename <> "" Then
            ' The new row's keys come from globals, and the image bytes are read in full from the
            ' chosen file through a binary ADO Stream before Update writes the row.
            rs1.AddNew()
            rs1.Fields("PID").Value = GLBPID
            rs1.Fields("BID").Value = pubWID
            rs1.Fields("RID").Value = pubCID
            rs1.Fields("Dato").Value = Now
            rs1.Fields("FilNavn").Value = GetFileNameFromPath(FileKuhl.FileName)
            st = New Stream
            st.Type = StreamTypeEnum.adTypeBinary
            st.Open()
            st.LoadFromFile(FileKuhl.FileName)
            rs1.Fields("Bilde").Value = st.Read
            st.Close()
            rs1.Update()
            Image1.Image = Image.FromFile(FileKuhl.FileName)
        End If
        FileKuhl = Nothing
        ' Reopening both recordsets brings the new row to the top, since the query orders by Dato
        ' descending and the row was stamped with Now.
        Call HentData()
        Exit Sub
ErrHandler:
        UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description)
        Err.Clear()
    End Sub
    Private Sub IkkeVis()
        ' Short layout: the frame is 2775 twips high, the buttons sit just below it and cmdSave is
        ' shown; Vis is the taller counterpart that hides cmdSave.
        Frame1.Height = VB6.TwipsToPixelsY(2775)
        cmdClose.Top = VB6.TwipsToPixelsY(2880)
        cmdNew.Top = VB6.TwipsToPixelsY(2880)
        cmdDelete.Top = VB6.TwipsToPixelsY(2880)
        cmdChange.Top = VB6.TwipsToPixelsY(2880)
        cmdSave.Top = VB6.TwipsToPixelsY(2880)
        cmdSave.Visible = True
        Height = VB6.TwipsToPixelsY(3720)
    End Sub
    Private Sub VisBilde(ByRef Index As Short)
        ' The handler resumes at the next statement, so a failing step does not stop the later
        ' steps.
        On Error GoTo ErrHandler
        Dim ChunkData() As Byte
        Dim FNo As Short
        Dim Diskfilename As String = ""

        Cursor.Current = Cursors.WaitCursor

        Select Case Index
            Case 0
                Image1.Image = Nothing
                Diskfilename = VB6.GetPath & "\" & CStr(objWkr.ID) & "image1.tmp"
                FileLength = rs1.Fields("Bilde").ActualSize()
                If FileLength = 0 Then Image1.Image = Nothing
            Case 1
                Image2.Image = Nothing
                Diskfilename = VB6.GetPath & "\" & CStr(objWkr.ID) & "image2.tmp"
                FileLength = rs2.Fields("Bilde").ActualSize
                If FileLength = 0 Then Image2.Image = Nothing
        End Select

        ' Any temp file left from an earlier call for this pane is removed first, so the binary
        ' write starts from an empty file.
        If Len(Dir(Diskfilename)) > 0 Then
            Kill(Diskfilename) 'hvis fila til denne kunden eksisterer, slettes den
        End If

        'åpne en ny blank fil
        FNo = FreeFile()
        FileOpen(FNo, Diskfilename, OpenMode.Binary)
        ' The "/" gives a Double that is rounded when stored in the Short, e.g. 250 bytes gives
        ' 2.5, stored as 2, with LeftOver 50; 350 gives 3.5, stored as 4; the loop below then runs
        ' Numblocks - 1 times with blocks of 100, the same as BlockSize.
        Numblocks = FileLength / 100
        LeftOver = FileLength Mod 100


        'get a chunk of file
        ChunkData = rs1.Fields("Bilde").GetChunk(LeftOver)
        FilePut(FNo, ChunkData)

        For i = 1 To Numblocks - 1
            Select Case Index
                Case 0 : ChunkData = rs1.Fields("Bilde").GetChunk(100)
                Case 1 : ChunkData = rs2.Fields("Bilde").GetChunk(100)
            End Select

            FilePut(FNo, ChunkData)
        Next i
        FileClose(FNo)
        'vise bildet
        Select Case Index
            Case 0
                Image1.Visible = True
                Image1.Image = Image.FromFile(Diskfilename)
            Case 1
                Image2.Visible = True
                Image2.Image = Image.FromFile(Diskfilename)
        End Select

        Cursor.Current = Cursors.Default
        Exit Sub
ErrHandler:
        Err.Clear()
        Resume Next
    End Sub
    Private Sub VisBilde_(ByRef Index As Short)
        Dim st As New Stream
        Dim Diskfilename As String = ""

        Cursor.Current = Cursors.WaitCursor
        ' GetTempFileName creates an empty file, which is why SaveToFile must be allowed to
        ' overwrite it.
        Diskfilename = System.IO.Path.GetTempFileName

        ' Diskfile1 always refers to the last image shown in either pane.
        Diskfile1 = Diskfilename
        Try
            st.Type = StreamTypeEnum.adTypeBinary
            st.Open()
            Select Case Index
                ' The whole binary field is written into the stream at once; an empty or failing
                ' value sends control to the Catch, leaving the pane's current image in place.
                Case 0 : st.Write(rs1.Fields("Bilde").Value())
                Case 1 : st.Write(rs2.Fields("Bilde").Value())
            End Select

            System.Windows.Forms.Application.DoEvents()

            st.SaveToFile(Diskfilename, Adodb.SaveOptionsEnum.adSaveCreateOverWrite)
            st.Close()

            System.Windows.Forms.Application.DoEvents()
            'vise bildet
            Select Case Index
                Case 0 : ShowImageFromFile(Image1, Diskfilename)
                Case 1 : ShowImageFromFile(Image2, Diskfilename)
            End Select
        Catch ex As Exception
        End Try

        Try
            ' The image shown is a copy, so the file is not held open here. Any error is
            ' swallowed and the temp file may stay.
            Kill(Diskfilename)
        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default
    End Sub
    Private Shared Sub ShowImageFromFile(ByVal box As PictureBox, ByVal path As String)
        ' The file is copied into a new Bitmap so the file is released when img is disposed; the
        ' old image is disposed only after the box holds the new one.
        Dim old As Image = box.Image
        Using img As Image = Image.FromFile(path)
            box.Image = New Bitmap(img)
        End Using
        If old IsNot Nothing Then old.Dispose()
    End Sub
    Private Sub VisData(ByRef Index As Short)
        ' An error here jumps past VisBilde_ and the IsDirty reset, so the pane keeps its previous
        ' image.
        On Error GoTo ErrHandler
        Select Case Index
            Case 0
                txtDato(Index).Text = DataKonv.IkkeNull(rs1.Fields("Dato").Value)
                txtTekst(Index).Text = DataKonv.IkkeNull(rs1.Fields("Memo").Value)
            Case 1
                txtDato(Index).Text = DataKonv.IkkeNull(rs2.Fields("Dato").Value)
                txtTekst(Index).Text = DataKonv.IkkeNull(rs2.Fields("Memo").Value)
        End Select

        Call VisBilde_(Index)
        ' Setting the memo text above fires TextChanged, which marks the form dirty; clearing it
        ' here stops an unedited memo from being written back on Leave.
        IsDirty = False
        Exit Sub
ErrHandler:
        Err.Clear()
    End Sub
    Private Sub Vis()
        Frame1.Height = VB6.TwipsToPixelsY(5415)

        cmdClose.Top = VB6.TwipsToPixelsY(5520)
        cmdNew.Top = VB6.TwipsToPixelsY(5520)
        cmdDelete.Top = VB6.TwipsToPixelsY(5520)
        cmdChange.Top = VB6.TwipsToPixelsY(5520)
        cmdSave.Top = VB6.TwipsToPixelsY(5520)

        cmdSave.Visible = False
        Height = VB6.TwipsToPixelsY(6325)

    End Sub
    Private Sub cmdChange_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdChange.Click
        ' The toggle only acts when the caption equals one of these two literals; any other
        ' caption, such as one set by Translate, matches neither case.
        Select Case cmdChange.Text
            Case "&Mer..." 'Det skal bare være et av gangen...
                cmdChange.Text = "&Mindre..." 'Change caption
                ' Requery re-runs rs2's query, so rows added or deleted through rs1 since it was
                ' opened are included.
                rs2.Requery()         'Show All
                Call Vis()
            Case "&Mindre..." 'Show Less
                cmdChange.Text = "&Mer..." 'Change caption
                Call IkkeVis()
        End Select
    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
        Me.Close()

    End Sub
    Private Sub cmdDelete_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdDelete.Click
        Dim nRet As DialogResult
        ' With the cursor at BOF or EOF there is no current row to delete.
        If rs1.BOF Or rs1.EOF Then Exit Sub

        nRet = UserMessage.ShowWarningQuestion(Me, LoadResString("frm_KjOrtBilder_Question_Delete_Image"))
        If nRet = DialogResult.Yes Then
            Image1.Image = Nothing
            Image1.Refresh()
            Image2.Image = Nothing
            Image2.Refresh()

            rs1.Delete()
            ' After Delete the cursor still sits on the removed row, so it is moved off it;
            ' HentData below then replaces both recordsets, so both panes return to the newest
            ' image.
            If Not rs1.EOF Then
                rs1.MoveNext()
            ElseIf Not rs1.BOF Then
                rs1.MoveFirst()
            Else
                rs1.Requery()
            End If

            rs2.Requery()
            HentData()
        End If
    End Sub
    Private Sub cmdNew_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNew.Click
        Call NewImage()
    End Sub
    Private Sub cmdSave_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSave.Click
        Dim st As New Stream
        Dim f As New System.Windows.Forms.SaveFileDialog
        On Error GoTo ErrHandler

        With f
            .FileName = ""
            .Filter = "JPEG|*.jpg;*.jpeg|GIF|*.gif|Bitmap|*.bmp"
            ' The stored file name is offered as the default, so the user can save under the name
            ' the image was imported with.
            If Not IsDBNull(rs1.Fields("FilNavn").Value) Then .FileName = rs1.Fields("FilNavn").Value
            Dim FileOut As String
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                FileOut = .FileName
                ' Only rs1's current row is exported; a null image field saves nothing without a
                ' message.
                If Not IsDBNull(rs1.Fields("Bilde").Value) Then
                    st.Type = StreamTypeEnum.adTypeBinary
                    st.Open()
                    st.Write(rs1.Fields("Bilde").Value)
                    st.SaveToFile(FileOut, SaveOptionsEnum.adSaveCreateOverWrite)
                    st.Close()
                End If
            End If
        End With
        Exit Sub
ErrHandler:
        ' Error 32755 is cleared without a message; every other error is shown.
        If Err.Number = 32755 Then
            Err.Clear()
        Else
            UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description)
            Err.Clear()
        End If
    End Sub
    Private Sub frm_KjOrtBilder_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        tmpCon = New Connection
        tmpCon.ConnectionString = AdoCon.ConnectionString
        ' Both recordsets share this connection, so it has to be open before HentData runs.
        tmpCon.CursorLocation = CursorLocationEnum.adUseClient
        tmpCon.Open()
        Call IkkeVis()
        Call HentData()
        Call Translate()
    End Sub
    Private Sub HentData()
        On Error GoTo ErrHandler
        rs1 = New Recordset

        ' GLBPID and pubWID are joined into the SQL text as strings; newest rows come first.
        rs1.Open("Select * From kjoBilder where PID=" & CStr(GLBPID) & " And BID=" & CStr(pubWID) & " Order By Dato DESC", tmpCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If Not rs1.EOF Then
            VisData(0)
            cmdDelete.Enabled = True
        Else
            cmdDelete.Enabled = False
        End If

        rs2 = New Recordset
        rs2.Open("Select * From kjoBilder where PID=" & CStr(GLBPID) & " And BID=" & CStr(pubWID) & " Order By Dato DESC", tmpCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If Not rs2.EOF Then
            VisData(1)
            cmdDelete.Enabled = True
        Else
            cmdDelete.Enabled = False
        End If

        Exit Sub
ErrHandler:
        UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description)
        Err.Clear()
    End Sub
    Private Sub Translate()

        Me.lblDateFirst.Text = LoadResString("frm_KjOrtBilder_Date")
        Me.lblDateSecond.Text = LoadResString("frm_KjOrtBilder_Date")
        Me.lblCommentsFirst.Text = LoadResString("frm_KjOrtBilder_Comments")
        Me.lblCommentsSecond.Text = LoadResString("frm_KjOrtBilder_Comments")

        cmdChange.Text = LoadResString("frm_KjOrtBilder_More")
        cmdSave.Text = LoadResString("frm_KjOrtBilder_Save")
        cmdDelete.Text = LoadResString("frm_KjOrtBilder_Delete_Image")
        cmdClose.Text = LoadResString("frm_KjOrtBilder_Close")
        cmdNew.Text = LoadResString("frm_KjOrtBilder_New_Image")
    End Sub
    Private Sub txtTekst_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTekst.TextChanged
        Dim Index As Short = txtTekst.GetIndex(eventSender)
        ' Programmatic changes from VisData also land here, which is why VisData clears the flag
        ' afterwards.
        IsDirty = True
    End Sub
    Private Sub txtTekst_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTekst.Leave
        Dim Index As Short = txtTekst.GetIndex(eventSender)
        ' A failed Update is reported, and IsDirty stays set, so the edit is retried on the next
        ' Leave.
        On Error Resume Next
        ' A single IsDirty flag serves both memo boxes, and the text from txtTekst(0) is the value
        ' saved to rs1's current row.
        If IsDirty Then
            rs1.Fields("Memo").Value = DataKonv.IkkeNull(txtTekst(0).Text)
            rs1.Update()
            If Err.Number <> 0 Then
                UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description)
                Err.Clear()
                Exit Sub
            End If
            IsDirty = False 'Fikset den her slik at den ikke krasjer..nå.
        End If
    End Sub
    Private Sub cmd_rs1back_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_rs1back.Click
        ' Moving back from the first row leaves the cursor at BOF; VisData then fails on the field
        ' read, so the pane keeps its content, and a further back click does nothing until forward
        ' moves onto a row again.
        If Not rs1.BOF Then
            rs1.MovePrevious()
            VisData(0)
        ElseIf rs1.BOF Then
        End If
    End Sub
    Private Sub cmd_rs1forward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_rs1forward.Click
        ' Moving forward from the last row leaves the cursor at EOF in the same way, acting as one
        ' silent step past the end.
        If Not rs1.EOF Then
            rs1.MoveNext()
            VisData(0)
        ElseIf rs1.EOF Then
        End If

    End Sub
    Private Sub cmd_rs2back_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_rs2back.Click
        ' Same BOF handling as for rs1, applied to the second pane.
        If Not rs2.BOF Then
            rs2.MovePrevious()
            VisData(1)
        ElseIf rs2.BOF Then
        End If
    End Sub
    Private Sub cmd_rs2forward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_rs2forward.Click
        ' Same EOF handling as for rs1, applied to the second pane.
        If Not rs2.EOF Then
            rs2.MoveNext()
            VisData(1)
        ElseIf rs2.EOF Then
        End If
    End Sub
End Class
