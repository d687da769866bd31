Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' Events of the classic screens raised on their controls, as a user's click or typing raises them: the handlers joined to
' them (Handles) do their work.
Public Class JoinedEventsTests

    Private Shared Sub Fire(c As Control, onEvent As String)
        c.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ' frm_Tekniker: a ticked box marks the order changed; New blanks the order and takes the mark off.
    <Fact>
    Public Sub TechnicianOrderIsMarkedChangedAndNewBlanksIt()
        Using f As New frm_Tekniker()
            f.chkBitt.Checked = True
            Assert.True(f.IsDirty)
            Fire(f.cmdNew, "OnClick")
            Assert.False(f.chkBitt.Checked)
            Assert.False(f.IsDirty)
        End Using
    End Sub

    ' Kostnadsoverslag keeps one ATB: ticking one box clears the other.
    <Fact>
    Public Sub EstimateKeepsOneAtb()
        Using f As New Kostnadsoverslag()
            f.chkATB1.Checked = True
            f.chkATB2.Checked = True
            Assert.False(f.chkATB1.Checked)
        End Using
    End Sub

    ' frmEndreJrBel: an emptied technician amount becomes 0.
    <Fact>
    Public Sub EmptiedTechnicianAmountBecomesZero()
        Using f As New frmEndreJrBel()
            f.txtTandTeknik.Text = "350"
            f.txtTandTeknik.Text = ""
            Assert.Equal("0", f.txtTandTeknik.Text)
        End Using
    End Sub

    ' frmEndreJrTxt: with deleting off, a period typed within the old text is taken, not swallowed as the Delete key.
    <Fact>
    Public Sub PeriodTypedWhileDeletingIsOffIsTaken()
        Using f As New frmEndreJrTxt()
            f.AllowDeleteTextInTextBox = False
            f.tTekst.Text = "Fylling 16"
            Fire(f.tTekst, "OnEnter")
            Dim e As New KeyPressEventArgs("."c)
            f.tTekst.GetType().GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.tTekst, New Object() {e})
            Assert.False(e.Handled)
        End Using
    End Sub

    ' rptNoTSoknad07: its page is bookmarked with the patient and the form's ID when the report runs.
    <Fact>
    Public Sub ApplicationFormIsBookmarkedWithItsId()
        Dim rpt As New rptNoTSoknad07
        rpt.lblName.Text = "Ola Nordmann"
        rpt.lblID1.Text = "ID: 12"
        rpt.Run()
        Assert.Contains(rpt.Document.Bookmarks.Cast(Of DataDynamics.ActiveReports.Toc.Bookmark)(), Function(b) b.Label.EndsWith("Ola Nordmann - ID: 12"))
    End Sub

End Class
