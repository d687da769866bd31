Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The X-ray link settings (frmDigitalNorrador): "Ingen" chosen as the default system stays the default when another
' system is ticked and the default list is rebuilt; the VixWin tab shows the image format stored for VixWin.
Public Class XRayLinkSettingsTests

    <Fact>
    Public Sub NoDefaultStaysWhenASystemIsTicked()
        Dim update As MethodInfo = GetType(frmDigitalNorrador).GetMethod("UpdateDefaultCombo", BindingFlags.Instance Or BindingFlags.NonPublic)
        Using f As New frmDigitalNorrador()
            f.chkSystem(1).Checked = True
            update.Invoke(f, Nothing)
            f.cboDefault.SelectedIndex = 0
            f.chkSystem(2).Checked = True
            update.Invoke(f, Nothing)
            Assert.Equal(0, f.cboDefault.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub VixWinShowsItsOwnImageFormat()
        Dim saved() As modDigitalNorrador.TImagingSystem = modDigitalNorrador.GlbXRayLink
        ReDim modDigitalNorrador.GlbXRayLink(31)
        modDigitalNorrador.GlbXRayLink(6).ImgFormat = "J"
        Try
            Using f As New frmDigitalNorrador()
                GetType(frmDigitalNorrador).GetMethod("UpdateTab", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {6})
                Assert.Equal("JFIF 100%", f.cboFormat.Text)
            End Using
        Finally
            modDigitalNorrador.GlbXRayLink = saved
        End Try
    End Sub

End Class
