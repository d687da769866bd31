Option Strict Off
Option Explicit On
Imports OPUS.Global
Imports OPUS.UI.General
' frm_LockLine: the window Journal.LockUnlockLine opens with the patient, the journal row and what to do (its LockType): lock the row (the patient's locked row: a copy in
' JrLocked, 070's table of locked rows, and Journal.LockedByPatient set), unlock it (the copy goes, the flag is
' cleared), delete it (locked first, then hidden as deleted rows are) or delete it permanently (locked first, then
' removed; the copy in JrLocked stays). It shows the row's text and does the change on OK.
Friend Class frm_LockLine
    Inherits OPUS.UI.General.frmBase

    Friend Enum LockType
        Lock
        Unlock
        Delete
        PermDelete
    End Enum

    Private ReadOnly _pid As Integer
    Private ReadOnly _journalID As Integer
    Private ReadOnly _lock As LockType
    Friend WithEvents lblText As Label
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button

    Public Sub New(ByVal pid As Integer, ByVal journalID As Integer, ByVal lock As LockType)
        MyBase.New()
        _pid = pid
        _journalID = journalID
        _lock = lock
        lblText = New Label With {.Name = "lblText", .Left = 10, .Top = 10, .Width = 360, .Height = 60}
        cmdOK = New Button With {.Name = "cmdOK", .Text = "cmdOK", .Left = 10, .Top = 80}
        cmdCancel = New Button With {.Name = "cmdCancel", .Text = "cmdCancel", .Left = 100, .Top = 80}
        Controls.AddRange(New Control() {lblText, cmdOK, cmdCancel})
        Me.Name = "frm_LockLine"
        Me.Text = "frm_LockLine " & lock.ToString()
        Me.ClientSize = New Size(380, 115)
    End Sub

    Private Sub frm_LockLine_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim rs As ADODB.Recordset = Command("SELECT Tekst FROM Journal WHERE ID = ? AND PID = ?").Execute()
        If Not rs.EOF Then lblText.Text = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
        rs.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Try
            If _lock <> LockType.Unlock Then
                Command("INSERT INTO JrLocked (User_ID, DentalRecord_ID, LockedDate, Takst, Kode, TakstID, InternalCode, PriceCode, Tekst, Tann, FL1, FL2, FL3, FL4, FL5, Surface, RootSurface, RootCanal, Fordeling, Debitering) " &
                        "SELECT ?, ID, GETDATE(), Takst, Kode, TakstID, InternalCode, PriceCode, Tekst, Tann, FL1, FL2, FL3, FL4, FL5, Surface, RootSurface, RootCanal, Fordeling, Debitering FROM Journal WHERE ID = ? AND PID = ?", OpusGlobal.Instance().ActiveUser.UserID).Execute()
                Command("UPDATE Journal SET LockedByPatient = 1 WHERE ID = ? AND PID = ?").Execute()
            End If
            Select Case _lock
                Case LockType.Unlock
                    Dim cmd As New ADODB.Command
                    cmd.ActiveConnection = AdoCon
                    cmd.CommandText = "DELETE FROM JrLocked WHERE DentalRecord_ID = ?"
                    cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , _journalID))
                    cmd.Execute()
                    Command("UPDATE Journal SET LockedByPatient = 0 WHERE ID = ? AND PID = ?").Execute()
                Case LockType.Delete
                    Command("UPDATE Journal SET Skjult = 1 WHERE ID = ? AND PID = ?").Execute()
                Case LockType.PermDelete
                    Command("DELETE FROM Journal WHERE ID = ? AND PID = ?").Execute()
            End Select
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            VisErr(Me, ex, "frm_LockLine.cmdOK_Click")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ' A command over the row and the patient (its two "?").
    Private Function Command(ByVal sql As String, ByVal ParamArray leading() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = sql
        For Each v As Object In leading
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , v))
        Next
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , _journalID))
        cmd.Parameters.Append(cmd.CreateParameter("PID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , _pid))
        Return cmd
    End Function

End Class
