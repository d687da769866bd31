' Runs an import from a modal dialog by choosing one import routine from the customer code gsKund
' or from economyType, then closes the form with a message that depends on the routine's result
' code. Start triggers the whole sequence. Close only closes the form. The form hides the
' title-bar close box, so these two buttons are the ways out. Kolla1240 is a separate check that
' looks for leftover central-payment transactions and reads or sets the sparr flag in Ansvar for
' the current business.
Imports Microsoft.VisualBasic.Compatibility
Imports log4net

Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmImport
    Inherits OPUS.UI.General.frmBase

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip

    Private _logger As ILog = log4net.LogManager.GetLogger("frmImport")

    Public StartaAutomatiskt As Boolean
    Private OngoingTransaction As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Owned components are released only on an explicit Dispose call, not when the finalizer
        ' runs, and then the base form finishes its own cleanup.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents cmdAvbryt As OPUS.UI.General.OpusButton
    Public WithEvents cmdStarta As OPUS.UI.General.OpusButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAvbryt = New OPUS.UI.General.OpusButton
        Me.cmdStarta = New OPUS.UI.General.OpusButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAvbryt
        '
        Me.cmdAvbryt.BackColor = System.Drawing.Color.Transparent
        Me.cmdAvbryt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAvbryt.DockingControl = Nothing
        Me.cmdAvbryt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAvbryt.Location = New System.Drawing.Point(237, 167)
        Me.cmdAvbryt.Name = "cmdAvbryt"
        Me.cmdAvbryt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAvbryt.Size = New System.Drawing.Size(73, 25)
        Me.cmdAvbryt.TabIndex = 1
        Me.cmdAvbryt.Text = "S&täng"
        Me.cmdAvbryt.UseVisualStyleBackColor = False
        '
        'cmdStarta
        '
        Me.cmdStarta.BackColor = System.Drawing.Color.Transparent
        Me.cmdStarta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStarta.DockingControl = Nothing
        Me.cmdStarta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStarta.Location = New System.Drawing.Point(150, 167)
        Me.cmdStarta.Name = "cmdStarta"
        Me.cmdStarta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStarta.Size = New System.Drawing.Size(81, 25)
        Me.cmdStarta.TabIndex = 0
        Me.cmdStarta.Text = "&Starta"
        Me.cmdStarta.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Aktuell post"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Totalt"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(88, 32)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(222, 20)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 6
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(88, 96)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(222, 21)
        Me.ProgressBar2.TabIndex = 7
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(318, 204)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cmdAvbryt)
        Me.Controls.Add(Me.cmdStarta)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(5, 24)
        Me.Name = "frmImport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import från Opus"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' With ControlBox set to False in InitializeComponent, this button gives the user a way to
    ''' leave the dialog without starting an import.
    ''' </summary>
    Private Sub cmdAvbryt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAvbryt.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picks exactly one import branch, and each branch except one early exit closes the form. The
    ''' result codes are read the same way throughout: -1, 0, and any other value. Each branch
    ''' decides which message to show and whether bUppdatera is set.
    ''' </summary>
    Private Sub cmdStarta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStarta.Click
        Dim s As String
        Dim lImpfile As Short
        ' The customer code SELVELOR is tested before the accounting type. PTJC and PTJL only reach
        ' their branch when the type is neither LANVIVIO nor Norway.
        If gsKund = "SELVELOR" Then

            lImpfile = fStartSELVELOR()

            ' A result of -1 shows resource 702 for this customer only. The LANVIVIO and Norway
            ' branches close without a message on -1.
            If lImpfile = -1 Then
                MsgBox(LoadResString(702), MsgBoxStyle.Information)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Me.Close()
                Exit Sub
            ElseIf lImpfile = 0 Then
                s = LoadResString(703) & vbCrLf
                s = s & LoadResString(722)
                MsgBox(s, vbOKOnly & vbExclamation, LoadResString(705))
                Me.Close()
                Exit Sub
            Else
                Me.Close()
                Exit Sub
            End If


        ElseIf economyType = EconomyTypeEnum.economyLANVIVIO Then

            ' Follows the same result-code pattern as the SELVELOR branch but shows nothing on -1,
            ' only resetting the cursor before closing.
            lImpfile = fStartEconomyLANVIVIO()

            If lImpfile = -1 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Me.Close()
                Exit Sub
            ElseIf lImpfile = 0 Then
                s = LoadResString(703) & vbCrLf
                s = s & LoadResString(722)
                MsgBox(s, vbOKOnly & vbExclamation, LoadResString(705))
                Me.Close()
                Exit Sub
            Else
                Me.Close()
                Exit Sub
            End If


        ElseIf economyType = EconomyTypeEnum.economyNorway Then

            ' The Norway branch handles result codes exactly as the LANVIVIO branch does.
            lImpfile = fStartNO()

            If lImpfile = -1 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Me.Close()
                Exit Sub
            ElseIf lImpfile = 0 Then
                s = LoadResString(703) & vbCrLf
                s = s & LoadResString(722)
                MsgBox(s, vbOKOnly & vbExclamation, LoadResString(705))
                Me.Close()
                Exit Sub
            Else
                Me.Close()
                Exit Sub
            End If


        ElseIf gsKund = "PTJC" Or gsKund = "PTJL" Then

            ' Returns without closing the form, so the user sees message 706 and stays on the
            ' dialog with Start still available.
            If Not SomethingToImport() Then
                s = LoadResString(706)
                MsgBox(s, MsgBoxStyle.Information, LoadResString(705))
                Exit Sub
            End If

            'Sparrkolla
            If SparrIsOn() Then
                ' The typed value must equal GetRID() * 2 * today's date as an OLE Automation
                ' serial. For example, if GetRID() returns 5, the prompt shows 10, and the answer
                ' must be 10 times today's serial number. A wrong answer shows 713 and leaves the
                ' form open, and the import does not start.
                If CDbl(InputBox(LoadResString(708) & vbCrLf & vbCrLf & LoadResString(709) & vbCrLf & vbCrLf & LoadResString(710) & vbCrLf & vbCrLf & LoadResString(711) & ":" & CStr(GetRID() * 2), LoadResString(712))) _
                = GetRID() * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                Else
                    MsgBox(LoadResString(713), MsgBoxStyle.Information, LoadResString(712))
                    Exit Sub
                End If

            End If


            ' Runs only after the nothing-to-import check and the lock prompt have both passed.
            lImpfile = fStartLANVIVIO()

            If lImpfile = -1 Then

                ' CheckSetSparr runs before SparrIsOn is asked again, so the message chosen here
                ' reflects the lock state after the import, not the state checked before it.
                CheckSetSparr()
                If SparrIsOn() Then
                    MsgBox(LoadResString(708) & vbCrLf & vbCrLf & LoadResString(709) & vbCrLf & LoadResString(717), MsgBoxStyle.Exclamation, LoadResString(712))
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    ' bUppdatera is set on both -1 outcomes and on the success path of this
                    ' branch, but not when the result is 0.
                    bUppdatera = True
                    Me.Close()
                    Exit Sub
                Else
                    MsgBox(LoadResString(702), MsgBoxStyle.Information, LoadResString(705))
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    bUppdatera = True
                    Me.Close()
                    Exit Sub
                End If

            ElseIf lImpfile = 0 Then

                ' A result of 0 shows resources 703 and 722 under title 705, and bUppdatera is
                ' left unchanged.
                s = LoadResString(703) & vbCrLf
                s = s & LoadResString(722)
                MsgBox(s, vbOKOnly & vbExclamation, LoadResString(705))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Me.Close()
                Exit Sub
            Else
                bUppdatera = True
                Me.Close()
                Exit Sub
            End If

        Else

            ' Any customer code that matches no branch is named in the message, then the form
            ' closes without importing.
            s = LoadResString(724) & gsKund & vbCrLf
            s = s & LoadResString(722)
            MsgBox(s, MsgBoxStyle.Information, LoadResString(705))
            Me.Close()
            Exit Sub

        End If

    End Sub



    ''' <summary>
    ''' Both outer branches read the business row and ask the same Yes/No question when the sparr
    ''' field is 1. Answering Yes sets sparr to 0 in Ansvar for gsBusiness_ID, and No changes
    ''' nothing. The branches differ only when the field is not 1. With no leftover transaction
    ''' nothing happens. With one, a warning is shown and sparr is set to 1.
    ''' </summary>
    Private Sub Kolla1240()
        'Kollar om det ligger kvar en 1240-transaktion med Status = 'Ö'
        'Kollar då samtidigt om Sparr = 1 och frågar om transaktionerna kommer från annan kassa
        Dim sFel As String
        Dim sSQL As String
        ' Matches only rows with status 'Ö', the account name 'Central betalning' and a negative
        ' amount, so positive or settled central payments do not count.
        sSQL = "SELECT * from transreg "
        sSQL = sSQL & "where status = 'Ö' and "
        sSQL = sSQL & "kontobenamning = 'Central betalning' and "
        sSQL = sSQL & "belopp < 0"
        Dim rs As New ADODB.Recordset
        rs.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' EOF and BOF both true means the query returned no rows at all, which is the case with no
        ' leftover transaction.
        If (rs.EOF And rs.BOF) Then
            rs.Close()

            ' Reads the single Business row for gsBusiness_ID, which the following Sparr check
            ' depends on.
            sSQL = "Select ActorID as Business_ID, BusinessLicenseID as Rakenskapsid, CompanyName as Namn, '' as signatur, '' as Period, '' as redovisningsenhet From Business "
            sSQL = sSQL & "where ActorId = " & gsBusiness_ID

            rs = New ADODB.Recordset
            rs.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.Fields("Sparr").Value = 1 Then
                sFel = LoadResString(727) & vbCrLf
                sFel = sFel & LoadResString(728)
                Select Case (MsgBox(sFel, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, LoadResString(712)))
                    Case MsgBoxResult.Yes
                        rs.Close()
                        rs = Nothing
                        ' The recordset is closed before the update runs, and the lock is cleared
                        ' only for the current business.
                        sSQL = "UPDATE Ansvar SET" &
                        " sparr = " & 0
                        sSQL = sSQL & " WHERE Business_Id = " & gsBusiness_ID
                        ConnOpus.Execute(sSQL)
                    Case MsgBoxResult.No
                End Select
            Else

            End If
        Else
            ' This branch is reached when at least one matching leftover transaction exists.
            rs.Close()

            sSQL = "Select ActorID as Business_ID, BusinessLicenseID as Rakenskapsid, CompanyName as Namn, '' as signatur, '' as Period, '' as redovisningsenhet From Business "
            sSQL = sSQL & "where ActorId = " & gsBusiness_ID

            rs = New ADODB.Recordset
            rs.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If rs.Fields("Sparr").Value = 1 Then
                sFel = LoadResString(727) & vbCrLf
                sFel = sFel & LoadResString(728)
                Select Case (MsgBox(sFel, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, LoadResString(712)))
                    Case MsgBoxResult.Yes
                        rs.Close()
                        rs = Nothing
                        sSQL = "UPDATE Ansvar SET" &
                        " sparr = " & 0
                        sSQL = sSQL & " WHERE Business_Id = " & gsBusiness_ID
                        ConnOpus.Execute(sSQL)
                    Case MsgBoxResult.No
                End Select
            Else
                ' The warning text is assembled from several resource strings, with 727 used
                ' twice, before sparr is forced to 1 for the current business.
                sFel = LoadResString(727)
                sFel = sFel & LoadResString(746)
                sFel = sFel & LoadResString(735)
                sFel = sFel & LoadResString(727) & vbCrLf
                sFel = sFel & " " & LoadResString(737)
                MsgBox(sFel, MsgBoxStyle.Exclamation, LoadResString(712))
                rs.Close()
                rs = Nothing
                sSQL = "UPDATE Ansvar SET" &
                " sparr = " & 1
                sSQL = sSQL & " WHERE Business_Id = " & gsBusiness_ID
                ConnOpus.Execute(sSQL)
            End If
        End If
        ' The reference is dropped on every path, including those where the recordset was already
        ' closed and set to Nothing inside the Yes or warning cases.
        rs = Nothing


    End Sub


End Class
End Namespace
