Imports OPUS.UI.General
Imports OPUS.Global

Partial Public Module MainOpus



    Public Sub SettSisteOvfID(ID As Integer)

        ' Setting 1500 holds both last IDs: key 1 for the first file and key 4 for the second, so
        ' the two never overwrite each other.
        OpusGlobal.Instance().Setting.SaveSetting(1500, 1, ID)

    End Sub
    Public Sub SettSisteOvfIDSecondFile(ID As Integer)

        OpusGlobal.Instance().Setting.SaveSetting(1500, 4, ID)

    End Sub
    ''' <summary>
    ''' Resets the shared REGNSKAP Glb* values to 0 and "" so the next run does not reuse earlier
    ''' choices.
    ''' </summary>
    Public Sub ResettPurrGlobale()

        REGNSKAP.GlbSpmHverGang = 0
        REGNSKAP.GlbBrukPurregebyr = 0
        REGNSKAP.GlbGebyr = 0
        REGNSKAP.GlbPurrStreng = ""
        REGNSKAP.GlbPurrAvbrutt = 0
    End Sub


    Public Sub StartAvtrykk()

        Dim frmAvtrykk As New Avtrykk
        frmAvtrykk.ShowDialog()
    End Sub

End Module
