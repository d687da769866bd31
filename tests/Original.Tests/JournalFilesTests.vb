Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Entities
Imports OPUS.Original
Imports Xunit

' The record's files: the Journal in the main window makes its FileController (022) at its load. A line's files menu
' (FilesColPopup) reads the line's files and the storage setting, hands the controller the line's SBID and date and shows
' the controller's menu; here that menu's SQL ends at the connection, so the tests take the controller's items as it
' builds them for the line.
Public Class JournalFilesTests

    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' Attach files on a line of no provider (SBID -1): the provider OpusGlobal answers shows the open-file dialog, and the
    ' picked file goes on to its save, which ends at the connection (the storage setting it reads first).
    <Fact>
    Public Sub AttachSavesThePickedFileUpToTheConnection()
        ' The picked file stands alone in a folder of its own (the dialog reads the folder it shows).
        Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Dim picked = IO.Path.Combine(folder, "picked.txt")
        IO.File.WriteAllText(picked, "")
        Dim seen As List(Of String) = Nothing
        ' The business layer's login (the session's stays empty): a server on this machine that does not answer.
        OPUS.BusinessLogic.Facade.Connection.LoginInfo = New OPUS.General.LoginInfo With {.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=OPUS;User ID=opus;Password=a;Connect Timeout=1"}
        Try
            WithFiles(Sub(files)
                          files.JournalSBID = -1
                          seen = Dialogs(Sub() files.GetContextMenu(New List(Of Guid), True, False).MenuItems(0).PerformClick(),
                                         Sub(f)
                                             ' The dialog first goes to the file's folder: its remembered folder may not exist.
                                             For Each typed In {IO.Path.GetDirectoryName(picked), picked}
                                                 For Each name In AllControls(f).OfType(Of ComboBox)().Where(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList)
                                                     name.Text = typed
                                                 Next
                                                 AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                             Next
                                         End Sub)
                      End Sub)
        Finally
            OPUS.BusinessLogic.Facade.Connection.ResetConnection()
            IO.Directory.Delete(folder, True)
        End Try
        Assert.StartsWith("System.Data.SqlClient.SqlException", seen.Last())
    End Sub

    ' Attach files on a provider's line (SBID 5): the Journal asks for that provider's password first, whose check ends at
    ' the provider's card ("You are not logged in.").
    <Fact>
    Public Sub AttachOnAProvidersLineAsksForThePassword()
        Dim seen As List(Of String) = Nothing
        WithFiles(Sub(files)
                      files.JournalSBID = 5
                      seen = Dialogs(Sub() files.GetContextMenu(New List(Of Guid), True, False).MenuItems(0).PerformClick(), Nothing)
                  End Sub)
        Assert.Contains("You are not logged in.", seen.Last())
        Assert.Contains("at OPUS.Original.Journal.VerifyUserPassword", seen.Last())
    End Sub

    ' Delete of an earlier day's file without the right to delete with a reason: the Journal's warning first, on Continue
    ' its question for the day's code; no code, no delete.
    <Fact>
    Public Sub DeleteWarnsThenAsksForTheDaysCode()
        Dim seen As List(Of String) = Nothing
        WithFiles(Sub(files)
                      files.JournalSBID = 5
                      files.JournalDate = Date.Today.AddDays(-1)
                      Dim delete = GetType(FileController).GetMethod("DeleteFile_Click", Flags)
                      seen = Dialogs(Sub() delete.Invoke(files, New Object() {New MenuItem With {.Tag = New FileData With {.FileTitle = "a", .FileType = "txt"}}, EventArgs.Empty}),
                                     Sub(f)
                                         If TypeOf f Is OPUS.UI.Main.frmBackupError Then DirectCast(f.AcceptButton, Button).PerformClick() Else f.Close()
                                     End Sub)
                  End Sub)
        Assert.Equal(3, seen.Count)
        Assert.StartsWith("frmBackupError", seen(0))
        Assert.StartsWith("frmInputBox", seen(1))
        Assert.Contains("Journal_WrongAccessCode", seen(2))
    End Sub

    ' Copy of a file (the Journal's copy mode): to the clipboard, and the Journal tells how many were copied.
    <Fact>
    Public Sub CopyTellsTheCountCopied()
        Dim seen As List(Of String) = Nothing
        WithFiles(Sub(files)
                      Dim copy = GetType(FileController).GetMethod("CopyFile_Click", Flags)
                      files.FileCopyMode = OPUS.BusinessLogic.Enums.FileCopyMode.WithRelationship
                      seen = Dialogs(Sub() copy.Invoke(files, New Object() {New MenuItem With {.Tag = New FileData With {.FileTitle = "a", .FileType = "txt", .FileItem = {65}}}, EventArgs.Empty}), Nothing)
                  End Sub)
        Assert.Contains("Journal_CopiedFile_Message", Assert.Single(seen))
    End Sub

    ' The Journal behind the login (the new line tests' record), opened as the main window opens it (an MDI child) and
    ' loaded: its file handling is made, its filling ends at "You are not logged in.".
    Private Shared Sub WithFiles(ByVal body As Action(Of FileController))
        JournalNewLineTests.WithRecord(Sub(j)
                                           Using parent As New Form With {.IsMdiContainer = True}
                                               j.MdiParent = parent
                                               Dialogs(AddressOf j.InitializeNoShow, Nothing)
                                               body(DirectCast(GetType(Journal).GetProperty("fileController", Flags).GetValue(j), FileController))
                                           End Using
                                       End Sub)
    End Sub

    ' Runs act; each modal dialog it opens is noted (its type, title and texts) and handed to answer, or closed; an error
    ' that ends act is noted last (what the message loop's error box would show).
    Friend Shared Function Dialogs(ByVal act As Action, ByVal answer As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       seen.Add(f.GetType().Name & " " & f.Text & " " & String.Join(" ", f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                                       If answer Is Nothing Then f.Close() Else answer(f)
                                   Next
                               End Sub
            t.Start()
            Try
                act()
            Catch ex As Exception
                seen.Add(ex.ToString())
            End Try
        End Using
        Return seen
    End Function

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

End Class
