' Builds the text of one SQL SELECT listing the treatments priced in a given price list. The rows
' are joined with their price, treatment code, VAT, optional treatment-list links and insurance
' rates belonging to a reference price list. CreateQuery keeps no state. It appends the column
' list, then the joins, then WHERE conditions built from its arguments, and returns the string for
' the caller to run. A treatment list and a surface count each add an optional filter. Rows are
' ordered by list priority, then internal code.
Imports System.Text

Public Class TreatmentGridQueryBuilder

    ''' <summary>
    ''' Only builds text; nothing is executed here. treatmentCode is matched against
    ''' t.TreatmentCode_ID, and surfaceCount chooses which SurfaceIndex values pass.
    ''' </summary>
    Public Function CreateQuery(ByVal pricelistId As Guid, ByVal referencePricelistId As Guid, ByVal treatmentlistId As System.Nullable(Of Guid), ByVal treatmentCode As Integer, ByVal surfaceCount As Integer) As String

        ' With no list given, the join condition is never true, so the LEFT JOIN keeps every row
        ' but leaves all lnkT columns NULL.
        Dim treatmentlistCriteria = If(treatmentlistId.HasValue, "lnkT.Treatment_GUID = t.TreatmentGUID", "NULL IS  NOT NULL")


        Dim sqlbuilder As New StringBuilder
        sqlbuilder.Append("SELECT [TreatmentGUID] " & vbNewLine)
        sqlbuilder.Append("      ,[TS_Treatment] " & vbNewLine)
        sqlbuilder.Append("      ,t.[Enterprise_ID] " & vbNewLine)
        sqlbuilder.Append("      ,t.[Business_ID] " & vbNewLine)
        sqlbuilder.Append("      ,t.[Employee_ID] " & vbNewLine)
        sqlbuilder.Append("      ,[ICD10CODE] " & vbNewLine)
        sqlbuilder.Append("      ,[Material_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[Liner_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[Cement_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[TreatmentColour_ID] " & vbNewLine)
        sqlbuilder.Append("      ,t.[Name] " & vbNewLine)
        sqlbuilder.Append("      ,[InternalCode] " & vbNewLine)
        sqlbuilder.Append("      ,[Text] " & vbNewLine)
        sqlbuilder.Append("      ,[PrintoutText] " & vbNewLine)
        sqlbuilder.Append("      ,[UseInSchedular] " & vbNewLine)
        sqlbuilder.Append("      ,[Amount] " & vbNewLine)
        sqlbuilder.Append("      ,[Duration] " & vbNewLine)
        sqlbuilder.Append("      ,[Duration_ID] " & vbNewLine)
        sqlbuilder.Append("      ,[Measurement_ID] " & vbNewLine)
        sqlbuilder.Append("      ,[TreatmentCode_ID] " & vbNewLine)
        sqlbuilder.Append("      ,t.[Price_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,t.[Insurance_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[SurfaceIndex] " & vbNewLine)
        sqlbuilder.Append("      ,[InsuranceType] " & vbNewLine)
        sqlbuilder.Append("      ,[Bonding_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[Etch_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[EventValue] " & vbNewLine)
        sqlbuilder.Append("      ,[PriceCode] " & vbNewLine)
        sqlbuilder.Append("      ,ps.[Rate4] " & vbNewLine)
        sqlbuilder.Append("      ,ps.[Rate3] " & vbNewLine)
        sqlbuilder.Append("      ,ps.[Rate2] " & vbNewLine)
        sqlbuilder.Append("      ,ps.[Rate1] " & vbNewLine)
        sqlbuilder.Append("      ,[VAT_ID] " & vbNewLine)
        sqlbuilder.Append("      ,[IsPerHour] " & vbNewLine)
        sqlbuilder.Append("      ,pl.[PriceListGUID] " & vbNewLine)
        sqlbuilder.Append("      ,pl.[Name] AS PriceListName " & vbNewLine)
        sqlbuilder.Append("      ,pl.Active AS PriceListActive " & vbNewLine)
        sqlbuilder.Append("      ,pl.[DefaultList] AS PriceListDefaultList " & vbNewLine)
        sqlbuilder.Append("      ,pl.Business_ID AS PriceListBusiness_ID " & vbNewLine)
        sqlbuilder.Append("      ,pl.Enterprise_ID AS PriceListEnterPrise_ID " & vbNewLine)
        sqlbuilder.Append("      ,tc.[Type] " & vbNewLine)
        sqlbuilder.Append("      ,[VATValue] " & vbNewLine)
        sqlbuilder.Append("      ,[Parent_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[Insurance2_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[Insurance3_GUID] " & vbNewLine)
        sqlbuilder.Append("      ,[DiagnosisCode] " & vbNewLine)
        sqlbuilder.Append("      ,refList.PriceListGUID AS insPriceListGUID " & vbNewLine)
        sqlbuilder.Append("      ,refList.InsuranceSystem as insInsuranceSystem " & vbNewLine)
        sqlbuilder.Append("      ,ins.InsuranceCode " & vbNewLine)
        sqlbuilder.Append("      ,ins.InsuranceName " & vbNewLine)
        sqlbuilder.Append("      ,insRate.Rate1 AS insRate1 " & vbNewLine)
        sqlbuilder.Append("      ,insrate.Rate2 AS insRate2 " & vbNewLine)

        sqlbuilder.Append("FROM prices ps " & vbNewLine)
        sqlbuilder.Append(vbTab & "JOIN price p on p.priceguid = ps.price_guid " & vbNewLine)
        sqlbuilder.Append(vbTab & "JOIN pricelist pl ON pl.pricelistguid = ps.pricelist_guid " & vbNewLine)
        ' Treatment is left-joined, yet the inner join to TreatmentCode and the WHERE test on
        ' t.TreatmentCode_ID still drop price rows that have no treatment.
        sqlbuilder.Append(vbTab & "LEFT JOIN Treatment t ON t.Price_GUID = ps.Price_GUID " & vbNewLine)
        sqlbuilder.Append("    JOIN TreatmentCode tc ON t.TreatmentCode_ID = tc.TreatmentCodeID " & vbNewLine)
        sqlbuilder.Append(vbTab & "LEFT JOIN VAT ON p.VAT_ID = VATID " & vbNewLine)

        sqlbuilder.AppendFormat(vbTab & "LEFT JOIN lnkTreatmentList lnkT ON ({0}) " & vbNewLine, treatmentlistCriteria)
        sqlbuilder.Append(vbTab & "LEFT JOIN Insurance alternateInsurance ON t.Insurance3_GUID = alternateInsurance.InsuranceGUID " & vbNewLine)
        sqlbuilder.Append(vbTab & "LEFT JOIN Insurance ins ON t.Insurance2_GUID = ins.InsuranceGUID " & vbNewLine)
        ' These inner joins follow the left join to ins, so a treatment with no second insurance,
        ' or no rate row for it, drops out instead of showing NULL insurance columns.
        sqlbuilder.Append(vbTab & vbTab & "JOIN InsuranceRatesSe insRate on ins.InsuranceGUID = insRate.Insurance_GUID " & vbNewLine)
        sqlbuilder.Append(vbTab & vbTab & "JOIN PriceList refList on insRate.PriceList_GUID = refList.PriceListGUID " & vbNewLine)

        ' Guids are written in their default hyphenated form between single quotes; treatmentCode
        ' is written as a bare number.
        sqlbuilder.AppendFormat("WHERE ps.pricelist_guid = '{0}' " & vbNewLine, pricelistId)
        sqlbuilder.AppendFormat(vbTab & "AND t.TreatmentCode_ID = {0} " & vbNewLine, treatmentCode)
        sqlbuilder.AppendFormat(vbTab & "AND refList.PriceListGUID = '{0}' " & vbNewLine, referencePricelistId)

        ' Combined with the join condition above, this keeps only the link rows of the chosen
        ' list.
        If treatmentlistId.HasValue Then
            sqlbuilder.AppendFormat("AND lnkT.TreatmentList_GUID = '{0}'" & vbNewLine, treatmentlistId.Value)
        End If

        ' Each list is exactly the values 1 to 15 that have one bit set: 1, 2, 4 or 8, chosen by
        ' surfaceCount 1, 2, 3 or 4 and above. For example, surfaceCount 2 accepts 3 but not 5.
        ' SurfaceIndex 0 always passes, and a surfaceCount of 0 or less adds no filter.
        If surfaceCount = 1 Then
            sqlbuilder.Append(" AND (SurfaceIndex IN(1,3,5,7,9,11,13,15) OR SurfaceIndex = 0) " & vbNewLine)

        ElseIf surfaceCount = 2 Then
            sqlbuilder.Append(" AND (SurfaceIndex IN(2,3,6,7,10,11,14,15) OR SurfaceIndex = 0)" & vbNewLine)
        ElseIf surfaceCount = 3 Then
            sqlbuilder.Append(" AND (SurfaceIndex IN(4,5,6,7,12,13,14,15) OR SurfaceIndex = 0)" & vbNewLine)
        ElseIf surfaceCount >= 4 Then
            sqlbuilder.Append(" AND (SurfaceIndex IN(8,9,10,11,12,13,14,15)  OR SurfaceIndex = 0)" & vbNewLine)
        End If

        ' Without a treatment list every Priority is NULL, so the order falls to InternalCode.
        sqlbuilder.Append("ORDER BY lnkT.Priority, t.InternalCode")

        Return sqlbuilder.ToString()
    End Function

End Class
