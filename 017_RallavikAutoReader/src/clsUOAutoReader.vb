' Declares the COM-visible reader class, whose ProgId fixes the name COM clients use to create it.
' The class also holds a nested settings class and a structure that groups six integer
' identifiers.
Imports System.IO.Path

<System.Runtime.InteropServices.ProgId("clsUOAutoReader_NET.clsUOAutoReader")> Public Class clsUOAutoReader

    Public Class AutoReadSettings
        ''' <summary>
        ''' Starts at -1 rather than 0 until a caller sets it.
        ''' </summary>
        Public Property ActiveUserID As Integer = -1
        Public Property BackgroundMode As Boolean
        Public Property ConnectionStringClassic As String
        Public Property ConnectionInfo As String
        Public Property IsMessageService As Boolean
        Public Property OpusLang As Integer
    End Class

    Public Structure InterestInvoice2

        Public lngBetID As Integer

        Public lngPID As Integer

        Public lngBID As Integer

        Public lngRID As Integer

        Public lngInvoiceID As Integer

        Public lngJournalID As Integer
    End Structure
End Class
