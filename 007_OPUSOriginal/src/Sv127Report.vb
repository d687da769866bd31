''' <summary>
''' An ActiveReports report that exposes overridable properties for patient name, phone, email,
''' postal code, city, account number, birth date, date and city, page number, page count and a
''' Swedish-language flag.
''' </summary>
Public Class Sv127Report
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Overridable Property PhoneNumber As String
    Public Overridable Property BirthDateString As String
    Public Overridable Property ShowInSwedish As Boolean
    Public Overridable Property PatientName As String
    Public Overridable Property PageNumber As Integer
    Public Overridable Property DateAndCity As String
    Public Overridable Property NumberOfPages As Integer
    Public Overridable Property Email As String
    Public Overridable Property AccountNumber As String
    Public Overridable Property PostalCode As String
    Public Overridable Property City As String

End Class
