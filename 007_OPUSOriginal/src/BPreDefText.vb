' Holds one predefined text entry as plain get/set properties with no checks: its id, owner,
' category, priority and text. BPreDefTexts fills these objects from the database and saves them
' back.
Imports System.Runtime.InteropServices

<ProgId("BPreDefText_NET.BPreDefText")> Public Class BPreDefText
    Private mPreDefTextID As Integer
    Private mOwner_ID As Integer
    Private mCategory As Short
    Private mTextValue As String
    Private mPrio As Short

    Public Property Prio() As Short
        Get
            Prio = mPrio
        End Get
        Set(ByVal intPrio As Short)
            mPrio = intPrio
        End Set
    End Property
    Public Property TextValue() As String
        Get
            TextValue = mTextValue
        End Get
        Set(ByVal strText As String)
            mTextValue = strText
        End Set
    End Property

    Public Property Category() As Short
        Get
            Category = mCategory
        End Get
        Set(ByVal Value As Short)
            mCategory = Value
        End Set
    End Property

    Public Property Owner_ID() As Integer
        Get
            Owner_ID = mOwner_ID
        End Get
        Set(ByVal opOwnerID As Integer)
            mOwner_ID = opOwnerID
        End Set
    End Property

    ''' <summary>
    ''' An id of 0 marks an entry not yet stored. BPreDefTexts adds such an entry without a key, and
    ''' the save methods insert it rather than update it.
    ''' </summary>
    Public Property PreDefTextID() As Integer
        Get
            PreDefTextID = mPreDefTextID
        End Get
        Set(ByVal lngPreDefTextID As Integer)
            mPreDefTextID = lngPreDefTextID
        End Set
    End Property

    Private Sub Class_Terminate_Renamed()
        mTextValue = ""
    End Sub

End Class
