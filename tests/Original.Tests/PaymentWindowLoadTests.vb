Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The payment window InngGiro2 as 056 opens it (Service.GetPaymentForm) and its due-date change dialog Balanse.
Public Class PaymentWindowLoadTests

    ''' <summary>
    ''' Reads an instance field by name, public or not, so the tests can reach the window's private
    ''' controls; an unknown name makes GetField return Nothing and the call fails before any
    ''' assertion.
    ''' </summary>
    Private Shared Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o)
    End Function

    <Fact>
    Public Sub PaymentWindowLoadsItsListAndNamesItsTabsUpToTheLogin()
        Dim terminal As OPUS.BusinessLogic.Entities.PayTerminal = Nothing
        Using form As Form = New Service().GetPaymentForm(terminal, "", Nothing, "")
            Assert.IsType(Of InngGiro2)(form)
            ' The 27 grid columns exist before any Load runs, so they come from the constructor.
            Assert.Equal(27, CType(Field(form, "_DV"), DataGridView).Columns.Count)
            ' Without a login the load ends at the licence/permission check, after Translate and the status tabs' names.
            Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() GetType(InngGiro2).GetMethod("InngGiro2_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {form, EventArgs.Empty}))
            ' Invoke wraps whatever the handler throws in TargetInvocationException, so the
            ' handler's own message is read from InnerException.
            Assert.Equal("You are not logged in.", ex.InnerException.Message)
            Dim tabs = CType(Field(form, "_tabPaymentStatus"), TabControl)
            ' The tab texts hold what Load set before it threw, which shows the naming runs ahead
            ' of the login check.
            Assert.Equal("FAKTBET_tabPaymentStatus_S0", tabs.TabPages(0).Text)
            Assert.Equal("str28", tabs.TabPages(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub DueDateDialogHandsBackTheChosenDateOnlyOnOk()
        ' The window is made without its constructor, since the dialog only writes bCancel and
        ' dtmForFall into it.
        Dim window = CType(FormatterServices.GetUninitializedObject(GetType(InngGiro2)), InngGiro2)
        Dim dialog As New Balanse With {.frmInngGiro2 = window, .LoadType = 5, .dtmDate = New Date(2026, 3, 1)}
        Dim run = Sub(name As String) GetType(Balanse).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dialog, {dialog, EventArgs.Empty})
        run("Balanse_Load")
        ' Load marks the choice cancelled, so any close other than OK leaves bCancel True.
        Assert.True(window.bCancel)
        Assert.Equal(New Date(2026, 3, 1), dialog.dtpDate.Value.Date)
        dialog.dtpDate.Value = New Date(2026, 4, 15)
        ' OK clears bCancel and copies the picker's date into the window's dtmForFall.
        run("OKPB_Click")
        Assert.False(window.bCancel)
        Assert.Equal(New Date(2026, 4, 15), window.dtmForFall)
    End Sub

    <Fact>
    Public Sub DueDateDialogShownAgainStartsFromTheNextInvoicesDate()
        ' InngGiro2 and frmUtskriftFakturor show Balanse.DefInstance once per invoice; a closed dialog is only hidden.
        Using dialog As New Balanse With {.LoadType = 5, .dtmDate = New Date(2026, 3, 1)}
            dialog.Show()
            dialog.dtpDate.Value = New Date(2026, 5, 1)
            dialog.Hide()
            dialog.dtmDate = New Date(2026, 6, 10)
            dialog.Show()
            ' The second Show must take the picker from the new dtmDate, not keep the 1 May the
            ' hidden instance still held.
            Assert.Equal(New Date(2026, 6, 10), dialog.dtpDate.Value.Date)
        End Using
    End Sub

End Class
