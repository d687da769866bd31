' Polls the database for pending remit files one at a time and auto-reads each from its stored
' content instead of from a file path. GetNewRemitFiles fetches new remit files inside its own
' transaction, commits, and returns a list holding at most the first row. AutoReading loops while
' that list holds exactly one entry, reads it, records its status, and then polls again.
Imports OPUS.BusinessLogic

Public Class GeneralAutoReader

    Private Function GetNewRemitFiles() As List(Of Entities.RemitFile)
        Dim remitFiles As New List(Of Entities.RemitFile)
        Dim dbTransAction As System.Data.SqlClient.SqlTransaction = OPUS.BusinessLogic.Facade.Connection.StartTransaction

        Try
            Dim ds As DataSet = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetNewRemitFiles(dbTransAction)
            dbTransAction.Commit()
            ' Only the first row is used; any other rows are left for later polls.
            Dim row As DataRow = ds.Tables(0).AsEnumerable().FirstOrDefault()
            If Not row Is Nothing Then
                Dim remitFile As New Entities.RemitFile()
                remitFile.Id = DataKonv.IkkeNullInteger(row("ID"))
                remitFile.Content = row("Content").ToString()
                ' Status is preset to OK before the file is read.
                remitFile.Status = OPUS.BusinessLogic.ProReCashManager.UploadStatusCode.OK

                remitFiles.Add(remitFile)
            End If

        Catch ex As Exception
            dbTransAction.Rollback()
        End Try

        Return remitFiles

    End Function
    Public Sub AutoReading(autoReadSettings As clsUOAutoReader.AutoReadSettings)

        Dim remitFiles As List(Of Entities.RemitFile) = GetNewRemitFiles()

        While remitFiles.Count = 1
            Try
                'Run in background
                Dim remitFile As Entities.RemitFile = remitFiles(0)
                ' The empty path makes IsXmlFileFormat load the XML from remitFile.Content.
                AutoReadFileInBackground("", "AutoRead", remitFile, autoReadSettings)

                OPUS.BusinessLogic.Facade.Economy.InvoiceExport.SetRemitFileStatus(remitFile)

            Catch ex As Exception
                'Do nothing
            End Try

            remitFiles = GetNewRemitFiles()
        End While
    End Sub


End Class
