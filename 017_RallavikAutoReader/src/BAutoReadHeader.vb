' Groups the payment records read from one section of a file with that section's type and
' accounting ID, holding the records in a 1-based Visual Basic Collection. The constructor creates
' the collection and Add appends records to it. SaveData in BAutoReadHeaders walks the records by
' position from 1 to Count and writes each one through AddNewRecord under this section's header.
Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic.Extensions
Imports System.Runtime.CompilerServices
Imports VB = Microsoft.VisualBasic
<System.Runtime.InteropServices.ProgId("BAutoReadHeader_NET.BAutoReadHeader")> Public Class BAutoReadHeader
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Add stores records without a key, so Item and Remove reach them by 1-based position in
    ''' insertion order.
    ''' </summary>
    Private mCol As Collection
    Private mlngInvoicePaymentSectionID As Integer
    Private mlngInvoicePaymentFile_ID As Integer
    Private mintFileSectionType As Short
    Private mstrAccountingID As String

    Public ReadOnly Property InvoicePaymentSectionID() As Integer
        Get
            InvoicePaymentSectionID = mlngInvoicePaymentSectionID
        End Get
    End Property

    Public Property InvoicePaymentFile_ID() As Integer
        Get
            InvoicePaymentFile_ID = mlngInvoicePaymentFile_ID
        End Get
        Set(ByVal Value As Integer)
            mlngInvoicePaymentFile_ID = Value
        End Set
    End Property

    Public Property FileSectionType() As Short
        Get
            FileSectionType = mintFileSectionType
        End Get
        Set(ByVal Value As Short)
            mintFileSectionType = Value
        End Set
    End Property

    Public Property AccountingID() As String
        Get
            AccountingID = mstrAccountingID
        End Get
        Set(value As String)
            mstrAccountingID = value
        End Set
    End Property

    ''' <summary>
    ''' The index goes straight to the Collection, so a position outside 1 to Count raises an error
    ''' instead of returning Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BAutoReadRecord
        Get
            Item = mCol.Item(vntIndexKey)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
    End Function

    Public Sub Add(ByRef objRecord As BAutoReadRecord)

        mCol.Add(objRecord)
    End Sub

    Public Sub Remove(ByRef vntIndexKey As Object)
        mCol.Remove(vntIndexKey)
    End Sub

    Private Sub Class_Initialize_Renamed()
        mCol = New Collection
    End Sub
    ''' <summary>
    ''' Add, Count and Item all use mCol, so the constructor must create it first.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        mCol = Nothing
    End Sub
End Class
