' Left out: members moved unchanged out of BPerios.2.vb; they wait for members of left-out code BPerios, CreateNewParod, EnumConditionType, EnumToothSystem, GetRecordSetByCustomerID, GetRecordSetByPerioID.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic

Partial Class BPerios
    ''' <summary>
    ''' Same as GetData but loads with opCondCanceled. Creating a new examination does not depend on
    ''' that condition, because CreateNewParod gets the same arguments as in GetData.
    ''' </summary>
    Public Function GetDataCanceled(ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal byPerioID As Boolean, Optional ByVal lngPerioID As Integer = -1, Optional ByVal lngPerioIdCompare As Integer = -1, Optional ByVal lngTop As Integer = -1, Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational) As Boolean
        On Error GoTo ERROR_Renamed

        mCol = Nothing
        mCol = New Collection

        If lngPerioIdCompare < 1 Then
            lngPerioIdCompare = -1
        End If
        If lngPerioID < 1 Then
            lngPerioID = -1
        End If
        If lngTop < 1 Then
            lngTop = -1
        End If

        If byPerioID Then
            If lngPerioID = -1 Then
                CreateNewParod(lngCustomerID, lngEmployeeID, opEnumToothsystem)
            Else
                GetRecordSetByPerioID(lngPerioID, opEnumToothsystem, EnumConditionType.opCondCanceled)
            End If

        Else
            GetRecordSetByCustomerID(lngCustomerID, lngTop, opEnumToothsystem, EnumConditionType.opCondCanceled)
        End If

        If byPerioID And lngPerioIdCompare <> -1 Then
            GetRecordSetByPerioID(lngPerioIdCompare, opEnumToothsystem, EnumConditionType.opCondCanceled)
        End If

        Exit Function

ERROR_Renamed:
        Call ClassError("BPerio2.Perios", "GetDataCanceled", Err)

    End Function

    ''' <summary>
    ''' Rebuilds mCol on every call. With byPerioID set, it loads lngPerioID, or creates a new
    ''' examination when no valid id is given, and then adds lngPerioIdCompare. Otherwise it loads
    ''' by patient and passes lngTop along.
    ''' </summary>
    Public Function GetData(ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal byPerioID As Boolean, Optional ByVal lngPerioID As Integer = -1, Optional ByVal lngPerioIdCompare As Integer = -1, Optional ByVal lngTop As Integer = -1, Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational) As Boolean
        On Error GoTo ERROR_Renamed

        ' Clearing mCol first means a failure below leaves it empty or partly filled, never
        ' holding the previous call's data.
        mCol = Nothing
        mCol = New Collection

        ' Zero and negative values all collapse to -1, so -1 is the only "not given" value the
        ' branches below need to test.
        If lngPerioIdCompare < 1 Then
            lngPerioIdCompare = -1
        End If
        If lngPerioID < 1 Then
            lngPerioID = -1
        End If
        If lngTop < 1 Then
            lngTop = -1
        End If

        If byPerioID Then
            If lngPerioID = -1 Then
                ' lngEmployeeID is used only on this path.
                CreateNewParod(lngCustomerID, lngEmployeeID, opEnumToothsystem)
            Else
                GetRecordSetByPerioID(lngPerioID, opEnumToothsystem, EnumConditionType.opCondNormal)
            End If

        Else
            GetRecordSetByCustomerID(lngCustomerID, lngTop, opEnumToothsystem, EnumConditionType.opCondNormal)
        End If

        ' Runs after the main load, so the compared examination is added to mCol after the primary
        ' one. It is ignored when byPerioID is False.
        If byPerioID And lngPerioIdCompare <> -1 Then
            GetRecordSetByPerioID(lngPerioIdCompare, opEnumToothsystem, EnumConditionType.opCondNormal)
        End If


        Exit Function

ERROR_Renamed:
        Call ClassError("BPerio2.Perios", "GetData", Err)

    End Function
End Class
