' Holds one payment to be written out: an OCR reference and an amount.
' BAutoReadHeaders.GetRecordForOutputToFile fills both from a query row, replacing null values
' with modGeneral defaults, and keeps the objects in its payment list.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
<System.Runtime.InteropServices.ProgId("BPayment_NET.BPayment")> Public Class BPayment

    Private mstrOCR As String
    Private mdblAmount As Double

    Public Property OCR() As String
        Get
            OCR = mstrOCR
        End Get
        Set(ByVal Value As String)
            mstrOCR = Value
        End Set
    End Property

    Public Property Amount() As Double
        Get
            Amount = mdblAmount
        End Get
        Set(ByVal Value As Double)
            mdblAmount = Value
        End Set
    End Property
End Class
