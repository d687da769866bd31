' GetAutoReadSettings and ConfigConstants.
' GetAutoReadSettings: the settings that 017's auto reader (modAutoReader.ReadFile, modDividePayment.DivideOpusPayment)
' takes from the desktop program, as the main window's own auto readings give them (056 frmOPUS.OptinAutoReading: the active
' user, the classic connection, the program's language as OpusGlobal.GetOpusLanguage numbers it, Norway 0 and Sweden 1, not
' UpgradeSupport.OpusLang's Norway 1 and Sweden 2), for the windows that read or split payments while the user waits
' (frmAutoRead, frmSplitAmount, RegBet, Service.DoDividePayment): not in the background.
' ConfigConstants: where OpusPosPay keeps the last sequence number it sent the terminal; 070's OpusDBPredef seeds it as the
' setting "CAT LastSequenceNumber", group 11000, code 21.
Partial Module modAutoReader
    Friend Function GetAutoReadSettings() As Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings
        Dim settings As New Rallavik.AutoReader.clsUOAutoReader.AutoReadSettings
        settings.ActiveUserID = OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID
        settings.BackgroundMode = False
        settings.ConnectionStringClassic = OPUS.Global.OpusGlobal.Instance.LoginInfo.ConnectionStringClassic
        settings.OpusLang = OPUS.Global.OpusGlobal.Instance.GetOpusLanguage()
        Return settings
    End Function
End Module

Friend Module ConfigConstants
    Public Const CFG_SHOP As Integer = 11000
    Public Const KEY_POSPAY_SEQ_NBR As Byte = 21
End Module
