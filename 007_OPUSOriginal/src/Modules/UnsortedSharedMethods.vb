' Runs queries over the shared ADO connection AdoCon. It fetches the price rows matching a journal
' row's price and price-list GUIDs, finds the newest active type-2 price list whose start date has
' passed, and reads a named field from a journal row's recordset. GetPrices hands back an open
' recordset, so the caller reads and closes it.
Imports ADODB

Namespace Modules
Module UnsortedSharedMethods
    ''' <summary>
    ''' Gets prices for invoice rows
    ''' </summary>
    Friend Function GetPrices(ByVal journalRow As Recordset) As Recordset
        ' NamedParameters is False, so the parameters bind by position: the append order below
        ' must match the two ? placeholders, price GUID first, then price-list GUID.
        Dim cmdPrice As New Command With {.ActiveConnection = AdoCon, _
                                          .CommandType = CommandTypeEnum.adCmdText, _
                                          .NamedParameters = False, _
                                          .Prepared = False, _
                                          .CommandText = "SELECT *" & ChrW(13) & ChrW(10) & "FROM Prices" & ChrW(13) & ChrW(10) & "WHERE Price_GUID = ?" & ChrW(13) & ChrW(10) & "  AND PriceList_GUID = ?;"}
        cmdPrice.Parameters.Append(cmdPrice.CreateParameter("Price_GUID", DataTypeEnum.adGUID, ParameterDirectionEnum.adParamInput, 0, journalRow.Fields("Price_GUID").Value))
        cmdPrice.Parameters.Append(cmdPrice.CreateParameter("PriceList_GUID", DataTypeEnum.adGUID, ParameterDirectionEnum.adParamInput, 0, journalRow.Fields("PriceList_GUID").Value))
        Dim retVal As New Recordset
        ' A forward-only cursor lets the caller read the rows once, in order.
        retVal.Open(cmdPrice, , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        Return retVal
    End Function

    Friend Function GetCurrentInsuranceList() As System.Guid
        Dim rsCurrentPriceList As New Recordset
        ' Returned as is when no price list qualifies, so callers get the default Guid as the
        ' no-match result.
        Dim currentPriceList As New System.Guid
        ' TOP 1 with StartDate DESC picks the most recently started list, and the strict <
        ' GetDate() leaves out lists starting now or later.
        rsCurrentPriceList.Open("SELECT TOP 1 PriceListGUID FROM Pricelist WHERE Type = 2 AND ACTIVE = 1 AND StartDate < GetDate() ORDER BY StartDate DESC", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rsCurrentPriceList.EOF Then currentPriceList = New System.Guid(CStr(rsCurrentPriceList.Fields("PriceListGUID").Value))
        rsCurrentPriceList.Close()
        Return currentPriceList
    End Function

    ''' <summary>
    ''' Return value of journalRows field
    ''' </summary>
    ''' <param name="index">The name of the Field to match. Index is not case sensitive.</param>
    ''' <returns>Field value</returns>
    Friend Function GetFieldValue(ByVal journalRow As Jr, ByVal index As String) As Object

        Return journalRow.rs.Fields(index).Value

    End Function

End Module
End Namespace
