' Left out: members moved unchanged out of UpgradeSupport.vb; the CheckPassword overloads wait for 032's UIMain (left out of 032) and the OpusPWType members cPW_* that stand nowhere.
Imports OPUS.UI.Main
Imports Application = System.Windows.Forms.Application

Partial Module UpgradeSupport

    ''' <summary>
    ''' An unlisted pwType leaves the function at its default result, False.
    ''' </summary>
    Public Function CheckPassword(ByVal pwType As OPUS_PW_Type, ByVal actorID As Integer) As Boolean

        Dim ui As UIMain = New UIMain
        Select Case pwType
            Case OPUS_PW_Type.cPW_Worker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Worker, actorID)
            Case OPUS_PW_Type.cPW_Company
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Company, actorID)
            Case OPUS_PW_Type.cPW_CompanyWorker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_CompanyWorker, actorID)
            Case OPUS_PW_Type.cPW_Login
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Login, actorID)
            Case OPUS_PW_Type.cPW_Super_FimaKort
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_FimaKort, actorID)
            Case OPUS_PW_Type.cPW_Super_Oms
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_Oms, actorID)
        End Select
        ui = Nothing

    End Function

    ''' <summary>
    ''' Only CompanyWorker passes the employee arguments on, and only Company and CompanyWorker pass
    ''' the business arguments. The rest send -1 and "-1", so arguments supplied for other types are
    ''' ignored. An unlisted type gives False.
    ''' </summary>
    Public Function CheckPassword(ByVal pwType As OPUS_PW_Type, Optional ByVal employeeID As Integer = -1, Optional ByVal employeeName As String = "-1", Optional ByVal businessID As Integer = -1, Optional ByVal businessName As String = "-1") As Boolean

        Dim ui As UIMain = New UIMain
        Select Case pwType
            Case OPUS_PW_Type.cPW_Worker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Worker, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Company
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Company, -1, "-1", businessID, businessName)
            Case OPUS_PW_Type.cPW_CompanyWorker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_CompanyWorker, employeeID, employeeName, businessID, businessName)
            Case OPUS_PW_Type.cPW_Login
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Login, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Super_FimaKort
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_FimaKort, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Super_Oms
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_Oms, -1, "-1", -1, "-1")
            Case Else
                CheckPassword = False
        End Select
        ui = Nothing

    End Function

    ''' <summary>
    ''' caption and label are not used; this just forwards to the actor-ID overload.
    ''' </summary>
    Function CheckPassword(ByVal pwType As OPUS_PW_Type, ByVal BID As Integer, ByVal caption As String, ByVal label As String) As Boolean
        CheckPassword = CheckPassword(pwType, BID)
    End Function
End Module
