''' <summary>
''' Plain data holder for one invoice reminder line. No property validates or derives anything, and
''' every setter stores its value as given.
''' </summary>
Public Class clsReminderItem

    ''' <summary>
    ''' The Integer fields start at 0 and the Boolean fields at False, so a fresh item cannot tell
    ''' an unset identifier or flag from a stored 0 or False.
    ''' </summary>
    Private mlngFaktID As Integer
    Private mlngFaktNo As Integer
    ''' <summary>
    ''' String fields start as Nothing rather than an empty string, so a caller that reads Length or
    ''' calls a method on one before it is set gets a NullReferenceException.
    ''' </summary>
    Private mstrFaktNoName As String
    Private mlngRID As Integer

    ''' <summary>
    ''' Stores a grid row number for the caller. This class never reads it or keeps it in step with
    ''' a grid.
    ''' </summary>
    Private mlngGridRow As Integer
    ''' <summary>
    ''' Remind starts as False, so an item is not marked for reminding until a caller sets it.
    ''' </summary>
    Private mbRemind As Boolean

    ''' <summary>
    ''' Object typed, so Status and the date properties can hold Nothing, DBNull or a non-date.
    ''' Callers must check before converting.
    ''' </summary>
    Private mvarStatus As Object
    ''' <summary>
    ''' NextReminderDate starts as Nothing and holds whatever object it is given, so a caller
    ''' comparing it with DueDate must first check that both hold dates.
    ''' </summary>
    Private mvarNextReminderDate As Object

    ''' <summary>
    ''' No property relates DueDate to InvoiceDate or to the reminder dates, so an item can hold a
    ''' due date earlier than its invoice date.
    ''' </summary>
    Private mvarDueDate As Object
    Private mstrJournalText As String

    ''' <summary>
    ''' The three reminder dates, NextReminderDate and ReminderDate are independent fields. Setting
    ''' one never updates another.
    ''' </summary>
    Private mvarReminderDate1 As Object
    Private mvarReminderDate2 As Object
    Private mvarReminderDate3 As Object
    ''' <summary>
    ''' Short, so the fee is limited to -32768..32767, and assigning a larger value fails at the
    ''' caller's conversion.
    ''' </summary>
    Private mintGebyr As Short
    ''' <summary>
    ''' ReminderText and JournalText are separate strings with no length limit, so text set on one
    ''' is never copied into the other.
    ''' </summary>
    Private mstrReminderText As String
    Private mlngPID As Integer
    Private mlngID As Integer
    Private mbFakturert As Boolean
    ''' <summary>
    ''' Double, so sums of remaining amounts can carry binary rounding, for example 0.1 + 0.2 giving
    ''' 0.30000000000000004.
    ''' </summary>
    Private mdblRestBel As Double
    ''' <summary>
    ''' OCR is kept as a String, so it stores exactly the characters given, including leading zeros
    ''' that a numeric field would drop.
    ''' </summary>
    Private mstrOCR As String
    Private mlngBID As Integer
    Private mvarInvoiceDate As Object
    ''' <summary>
    ''' These two fields use a different naming style, but their properties store and return values
    ''' exactly as the other properties do.
    ''' </summary>
    Private _reprint As Boolean
    ''' <summary>
    ''' ReminderDate is a fifth date field, separate from ReminderDate1 through ReminderDate3 and
    ''' from NextReminderDate.
    ''' </summary>
    Private _reminderDate As Object


    ''' <summary>
    ''' In the older-style getters, assigning to the property name sets the value that Get returns,
    ''' so they behave the same as the Return statements in Reprint and ReminderDate.
    ''' </summary>
    Public Property InvoiceDate() As Object
        Get
            InvoiceDate = mvarInvoiceDate
        End Get
        Set(ByVal Value As Object)
            mvarInvoiceDate = Value
        End Set
    End Property

    Public Property BID() As Integer
        Get
            BID = mlngBID
        End Get
        Set(ByVal Value As Integer)
            mlngBID = Value
        End Set
    End Property

    Public Property OCR() As String
        Get
            OCR = mstrOCR
        End Get
        Set(ByVal Value As String)
            mstrOCR = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts negative values, zero and NaN without checks, so any sign or range rule
    ''' for RestBel must be kept by the caller.
    ''' </summary>
    Public Property RestBel() As Double
        Get
            RestBel = mdblRestBel
        End Get
        Set(ByVal Value As Double)
            mdblRestBel = Value
        End Set
    End Property

    Public Property Fakturert() As Boolean
        Get
            Fakturert = mbFakturert
        End Get
        Set(ByVal Value As Boolean)
            mbFakturert = Value
        End Set
    End Property

    Public Property ID() As Integer
        Get
            ID = mlngID
        End Get
        Set(ByVal Value As Integer)
            mlngID = Value
        End Set
    End Property

    Public Property PID() As Integer
        Get
            PID = mlngPID
        End Get
        Set(ByVal Value As Integer)
            mlngPID = Value
        End Set
    End Property

    Public Property ReminderText() As String
        Get
            ReminderText = mstrReminderText
        End Get
        Set(ByVal Value As String)
            mstrReminderText = Value
        End Set
    End Property

    ''' <summary>
    ''' Because the setter takes a Short, a caller holding an Integer fee needs an explicit
    ''' conversion such as CShort under Option Strict On.
    ''' </summary>
    Public Property Gebyr() As Short
        Get
            Gebyr = mintGebyr
        End Get
        Set(ByVal Value As Short)
            mintGebyr = Value
        End Set
    End Property

    Public Property ReminderDate3() As Object
        Get
            ReminderDate3 = mvarReminderDate3
        End Get
        Set(ByVal Value As Object)
            mvarReminderDate3 = Value
        End Set
    End Property

    Public Property ReminderDate2() As Object
        Get
            ReminderDate2 = mvarReminderDate2
        End Get
        Set(ByVal Value As Object)
            mvarReminderDate2 = Value
        End Set
    End Property

    Public Property ReminderDate1() As Object
        Get
            ReminderDate1 = mvarReminderDate1
        End Get
        Set(ByVal Value As Object)
            mvarReminderDate1 = Value
        End Set
    End Property

    Public Property JournalText() As String
        Get
            JournalText = mstrJournalText
        End Get
        Set(ByVal Value As String)
            mstrJournalText = Value
        End Set
    End Property

    Public Property DueDate() As Object
        Get
            DueDate = mvarDueDate
        End Get
        Set(ByVal Value As Object)
            mvarDueDate = Value
        End Set
    End Property

    Public Property NextReminderDate() As Object
        Get
            NextReminderDate = mvarNextReminderDate
        End Get
        Set(ByVal Value As Object)
            mvarNextReminderDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Status can hold a number, a string, Nothing or DBNull, so callers testing it should handle
    ''' each of these before comparing it with a value.
    ''' </summary>
    Public Property Status() As Object
        Get
            Status = mvarStatus
        End Get
        Set(ByVal Value As Object)
            mvarStatus = Value
        End Set
    End Property

    Public Property Remind() As Boolean
        Get
            Remind = mbRemind
        End Get
        Set(ByVal Value As Boolean)
            mbRemind = Value
        End Set
    End Property

    Public Property GridRow() As Integer
        Get
            GridRow = mlngGridRow
        End Get
        Set(ByVal Value As Integer)
            mlngGridRow = Value
        End Set
    End Property

    ''' <summary>
    ''' FaktID and FaktNo are stored separately, and setting one never changes the other.
    ''' </summary>
    Public Property FaktID() As Integer
        Get
            FaktID = mlngFaktID
        End Get
        Set(ByVal Value As Integer)
            mlngFaktID = Value
        End Set
    End Property

    Public Property FaktNo() As Integer
        Get
            FaktNo = mlngFaktNo
        End Get
        Set(ByVal Value As Integer)
            mlngFaktNo = Value
        End Set
    End Property

    ''' <summary>
    ''' FaktNoName is not built from FaktNo, so the two can disagree unless the caller sets both.
    ''' </summary>
    Public Property FaktNoName() As String
        Get
            FaktNoName = mstrFaktNoName
        End Get
        Set(ByVal Value As String)
            mstrFaktNoName = Value
        End Set
    End Property

    Public Property RID() As Integer
        Get
            RID = mlngRID
        End Get
        Set(ByVal Value As Integer)
            mlngRID = Value
        End Set
    End Property

    ''' <summary>
    ''' Reprint starts as False and is stored independently of Remind.
    ''' </summary>
    Public Property Reprint() As Boolean
        Get
            Return _reprint
        End Get
        Set(ByVal value As Boolean)
            _reprint = value
        End Set
    End Property

    ''' <summary>
    ''' ReminderDate returns Nothing until a caller sets it, and setting it leaves the numbered
    ''' reminder dates unchanged.
    ''' </summary>
    Public Property ReminderDate() As Object
        Get
            Return _reminderDate
        End Get
        Set(ByVal value As Object)
            _reminderDate = value
        End Set
    End Property
End Class
