' Looks up the ActorID tied to a customer number in CustomerActor. Results for the two numbers
' -32000 and -32001 are kept in module fields, so repeat calls for them skip the query.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Rallavik.BusinessLogic
Module Svensk

    ''' <summary>
    ''' Cached ActorID for customer number -32000. The value -1 means no lookup has happened yet, so
    ''' the next call queries the database.
    ''' </summary>
    Private FK32000Actor As Integer = -1
    Private FK32001Actor As Integer = -1


    ''' <summary>
    ''' Any other number is queried on every call. Val turns the returned value into a number before
    ''' it is returned as Integer.
    ''' </summary>
    Public Function FinnTVRPID(ByVal Code1 As Integer) As Integer

        If Code1 = 32000 * -1 Then
            If Not FK32000Actor = -1 Then
                FinnTVRPID = FK32000Actor
            Else
                FK32000Actor = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1, True, Nothing))
                FinnTVRPID = FK32000Actor
            End If
        ElseIf Code1 = 32001 * -1 Then
            If Not FK32001Actor = -1 Then
                FinnTVRPID = FK32001Actor
            Else
                FK32001Actor = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1, True, Nothing))
                FinnTVRPID = FK32001Actor
            End If
        Else
            FinnTVRPID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1, True, Nothing))
        End If
    End Function

End Module
