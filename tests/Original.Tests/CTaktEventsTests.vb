Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The C-takt component's events reach clsCTakt's handlers (UpdateJournal refreshes the dental forms, CloseCtakt lets the
' component go): the component raises CloseCtakt when its window closes.
Public Class CTaktEventsTests

    <Fact>
    Public Sub ClosingTheComponentLetsItGo()
        Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim ctakt As New clsCTakt()
        Dim component As New CTakt.Server.BCTakt()
        Dim held As PropertyInfo = GetType(clsCTakt).GetProperty("oCTakt", Hidden)
        held.SetValue(ctakt, component)
        Dim closed = CType(GetType(CTakt.Server.BCTakt).GetField("CloseCtakt", Hidden).GetValue(component), [Delegate])
        Assert.NotNull(closed)
        Assert.NotNull(GetType(CTakt.Server.BCTakt).GetField("UpdateJournal", Hidden).GetValue(component))
        closed.DynamicInvoke()
        Assert.Null(held.GetValue(ctakt))
    End Sub

End Class
