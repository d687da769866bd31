''' <summary>
''' Keeps clsReminderItem objects in a Collection created by the constructor, and exposes adding,
''' lookup by index or key, removal, a count and For Each enumeration over it. Add, Item and Remove
''' catch their own errors, show them to the user and return normally, so a bad index makes Item
''' return Nothing rather than throw.
''' </summary>
Friend Class clsReminders
    Implements System.Collections.IEnumerable

    Private mCol As Collection

    Public Sub Add(ByRef objReminderItem As clsReminderItem)
        On Error GoTo AddReminderItem_Error

        ' Items are added without a key, so through this method they can be found only by their
        ' one-based position.
        mCol.Add(objReminderItem)

AddReminderItem_end:
        Exit Sub
AddReminderItem_Error:

        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " clsReminders: Add "))
        Resume AddReminderItem_end

    End Sub

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsReminderItem
        Get
            On Error GoTo GetReminderItem_Error

            Item = mCol.Item(vntIndexKey)

GetReminderItem_end:
            Exit Property
GetReminderItem_Error:

            Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " clsReminders: Get Item (argument: " & vntIndexKey.ToString & ")"))
            Resume GetReminderItem_end

        End Get
    End Property


    Private Sub Class_Initialize_Renamed()
        mCol = New Collection
    End Sub


    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub


    Private Sub Class_Terminate_Renamed()
        'liberar memoria
        On Error Resume Next
        mCol = Nothing
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
    End Function

    ''' <summary>
    ''' A bad index or key shows an error message and leaves the collection unchanged instead of
    ''' raising to the caller.
    ''' </summary>
    Public Sub Remove(ByRef vntIndexKey As Object)
        On Error GoTo RemoveReminderItem_Error

        mCol.Remove(vntIndexKey)

RemoveReminderItem_end:
        Exit Sub
RemoveReminderItem_Error:

        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " clsReminders: Remove (argument: " & vntIndexKey.ToString & ")"))
        Resume RemoveReminderItem_end

    End Sub
End Class
