Namespace OPUS.Kassa
Module modCommon

    Function IsBellaren() As Boolean
        '---------------------------------------------------------------------------------------
        'Funktionen istammer fra Rallavik 4 og er wrapper for en funktion
        'i RallavikComOnline/RallavikFramework der tjekker om lizensen er Bellaren Econimi
        '
        'Der arbejdes pt. på at fjerne forskellen til Danmark og Bellaren.
        'Når dette er udført skal funktionen ikke benyttes længere, men
        'i stedet kigges der på GUIConfiguration.UseVAT og GUIConfiguration.VATPercent
        '---------------------------------------------------------------------------------------
        Dim og As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance
        ' Only the DK and DKDental countries read the licence; every other country returns False.
        If og.App.Country = OPUS.Main.OpusCountry.Denmark OrElse og.App.Country = OPUS.Main.OpusCountry.Denmark Then
            Return (CType(og.ActiveBusinessHandler, OPUS.Global.BusinessHandlerBase).BellarenEconomyLicense)
        Else
            Return False
        End If

    End Function

    Function HentKontoNavn(ByRef kontoNo As Integer) As String

        Dim strSql As String
        Dim rsInfo As ADODB.Recordset

        ' Single quotes in BLID are doubled so the value stays inside the SQL string literal.
        strSql = "Select AccountName from Account where Accounting_ID = " & _
           "'" & Replace(CStr(CType(OPUS.Global.OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID), "'", "''") & _
         "' AND ExternNo = " & kontoNo

        rsInfo = Evlevan.ConnTemp.Execute(strSql)

        ' A matching account row must exist; on an empty result reading the field raises an error.
        HentKontoNavn = CStr(rsInfo("AccountName").Value)

        rsInfo = Nothing

    End Function
    Function GetBusiness_ID(ByVal RID As Integer) As Long

        Dim strSql As String
        Dim rsInfo As ADODB.Recordset

        strSql = "SELECT Actorid from BusinessActor where BusinessLicenseid = " & RID
        rsInfo = Evlevan.ConnOpus.Execute(strSql)

        ' No row and a null Actorid both give 0, so 0 means "no actor".
        If Not rsInfo.EOF Then
            If Not IsDBNull(rsInfo("Actorid").Value) Then
                GetBusiness_ID = CLng(rsInfo("Actorid").Value)
            Else
                GetBusiness_ID = 0
            End If
        Else
            GetBusiness_ID = 0
        End If
        rsInfo = Nothing

    End Function
    Function BNum(str_Renamed As Object) As Double
        On Error Resume Next
        ' Or evaluates both tests, so DBNull is also passed to IsNumeric. Null, empty or
        ' non-numeric input such as "abc" gives 0.0, and a failed conversion leaves the default
        ' 0.0.
        If (IsDBNull(str_Renamed) Or Not(IsNumeric(str_Renamed))) Then
            BNum = 0.0
        Else
            BNum = CType(str_Renamed, Double)
        End If
    End Function

    ''' <summary>
    ''' Returns 1 or 0 as a Double, not a Boolean. DBNull gives 0.
    ''' </summary>
    Function BChk(str_Renamed As Object) As Double
        On Error Resume Next
        If IsDBNull(str_Renamed) Then
            BChk = 0
        Else
            If str_Renamed = True Then
                BChk = 1
            Else
                BChk = 0
            End If
        End If
    End Function

    Function BStr(str_Renamed As Object) As String
        On Error Resume Next
        ' DBNull and zero-length values both come back as "", so callers never get Nothing from a
        ' null column.
        If IsDBNull(str_Renamed) Then
            BStr = ""
        Else
            If Len(str_Renamed) = 0 Then
                BStr = ""
            Else
                BStr = CType(str_Renamed, String)
            End If
        End If
    End Function

    Function GetAccountNumberAndName(ByVal economyInternNo As OPUS.Main.EconomiAccountInternNo) As String
        Dim strSql As String
        Dim rsInfo As ADODB.Recordset

        strSql = "select ExternNo, AccountName FROM Account WHERE Accounting_ID = " & CLng(Evlevan.gsBusinessLicenseID) & " AND InternNo = " & CInt(economyInternNo)

        rsInfo = New ADODB.Recordset
        rsInfo.Open(strSql, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rsInfo.EOF Then
            ' ExternNo 1000 and AccountName "Cash" give "1000 - Cash"; no matching account gives
            ' "".
            GetAccountNumberAndName = (rsInfo.Fields("ExternNo").Value & " - " & rsInfo.Fields("AccountName").Value)
        Else
            GetAccountNumberAndName = ("")
        End If

        rsInfo.Close()

    End Function

    ''' <summary>
    ''' Returns AccountID and fills the ByRef number and name from the first matching row.
    ''' </summary>
    Function GetAccountItem(ByVal economyInternNo As OPUS.Main.EconomiAccountInternNo, ByRef economyExternNo As Integer, ByRef strAccountName As String) As Integer
        Dim strSql As String
        Dim rsInfo As ADODB.Recordset

        strSql = "select AccountID, ExternNo, AccountName FROM Account WHERE Accounting_ID = " & CLng(Evlevan.gsBusinessLicenseID) & " AND InternNo = " & CInt(economyInternNo)

        rsInfo = New ADODB.Recordset
        rsInfo.Open(strSql, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rsInfo.EOF Then
            strAccountName = rsInfo.Fields("AccountName").Value
            economyExternNo = rsInfo.Fields("ExternNo").Value
            GetAccountItem = CInt(rsInfo.Fields("AccountID").Value)
        Else
            ' With no match, all three results are reset: "", 0 and 0.
            strAccountName = ""
            economyExternNo = 0
            GetAccountItem = 0
        End If

        rsInfo.Close()
    End Function

    ' Helpers that frmMain and frmImport call.

    ''' <summary>
    ''' Fills a DataTable with the rows of the recordset, the way frmRegistrera's own GetDataTable does.
    ''' </summary>
    Function GetDataTable(ByRef rs As ADODB.Recordset) As DataTable
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable("Table1")

        da.Fill(dt, rs)
        Return dt
    End Function

    ''' <summary>
    ''' An amount as SQL reads it: decimal comma to point, as frmImport's LANVIVIO import writes its amounts.
    ''' </summary>
    Function gamount(ByVal amount As String) As String
        Return Replace(amount, ",", ".")
    End Function

    ''' <summary>
    ''' The economy type of the program (OPUS.Main.EconomyType) as a number.
    ''' </summary>
    Function gGetEconomyType() As Integer
        Return CInt(OPUS.Global.OpusGlobal.Instance.App.EconomyType)
    End Function

    ' Resource names that frmImport passes to LoadResString (ProjectResources holds them).
    Public Const Import_Transfer_Cash As String = "Import_Transfer_Cash"
    Public Const Import_Transfer_Card As String = "Import_Transfer_Card"
    Public Const Import_Checkout As String = "Import_Checkout"
    Public Const Import_Card As String = "Import_Card"

End Module
End Namespace
