Imports System.Drawing
Imports OPUS.Original
Imports Xunit

' The dental record (Journal): the form is built at the MDI parent's size and loaded without a server; its Load
' numbers the record grid's columns in their fixed order (JOURNAL1.SSCol), which the grid code reads.
Public Class JournalTests

    <Fact>
    Public Sub LoadNumbersTheRecordGridColumnsInTheirOrder()
        Using j As New Journal(New Size(800, 600))
            j.InitializeNoShow()
            Assert.Equal(New Size(800, 600), j.Size)
            Assert.Equal(0S, JOURNAL1.SSCol.Status)
            Assert.Equal(5S, JOURNAL1.SSCol.Dato)
            Assert.Equal(13S, JOURNAL1.SSCol.Tekst)
            Assert.Equal(23S, JOURNAL1.SSCol.Hon)
            Assert.Equal(30S, JOURNAL1.SSCol.Files)
        End Using
    End Sub

End Class
