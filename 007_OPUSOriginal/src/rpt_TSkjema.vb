' Holds the state for an ActiveReports report: a public ID that callers can set, a private
' counter, five private text fields and an ADODB recordset.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rpt_TSkjema
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private components As System.ComponentModel.IContainer

    Public TSkjemaID As Long
    Private intCount As Integer

    Private strAttach As String
    Private strJobDescription As String
    Private strColour As String
    Private strComments As String
    Private strDentalLabComments As String

    ''' <summary>
    ''' At class level, Dim declares a private field, just like the fields above.
    ''' </summary>
    Dim rsTemp As ADODB.Recordset

End Class
