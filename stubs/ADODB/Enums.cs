// Stands in for the enumerations of the ADODB interop assembly (Microsoft ActiveX Data Objects) that the callers
// use, with ADO's own values; the internal ones serve the Recordset's own workings.
namespace ADODB
{
    public enum CursorTypeEnum { adOpenUnspecified = -1, adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenDynamic = 2, adOpenStatic = 3 }

    public enum LockTypeEnum { adLockUnspecified = -1, adLockReadOnly = 1, adLockPessimistic = 2, adLockOptimistic = 3, adLockBatchOptimistic = 4 }

    public enum CursorLocationEnum { adUseNone = 1, adUseServer = 2, adUseClient = 3, adUseClientBatch = 3 }

    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1, adStateConnecting = 2, adStateExecuting = 4, adStateFetching = 8 }

    public enum CommandTypeEnum
    {
        adCmdUnspecified = -1, adCmdUnknown = 8, adCmdText = 1, adCmdTable = 2, adCmdStoredProc = 4,
        adCmdFile = 256, adCmdTableDirect = 512
    }

    public enum ParameterDirectionEnum { adParamUnknown = 0, adParamInput = 1, adParamOutput = 2, adParamInputOutput = 3, adParamReturnValue = 4 }

    public enum DataTypeEnum
    {
        adEmpty = 0, adTinyInt = 16, adSmallInt = 2, adInteger = 3, adBigInt = 20, adUnsignedTinyInt = 17,
        adSingle = 4, adDouble = 5, adCurrency = 6, adDecimal = 14, adNumeric = 131, adBoolean = 11,
        adVariant = 12, adGUID = 72, adDate = 7, adDBDate = 133, adDBTime = 134, adDBTimeStamp = 135, adBSTR = 8,
        adChar = 129, adVarChar = 200, adLongVarChar = 201, adWChar = 130, adVarWChar = 202, adLongVarWChar = 203,
        adBinary = 128, adVarBinary = 204, adLongVarBinary = 205
    }

    public enum AffectEnum { adAffectCurrent = 1, adAffectGroup = 2, adAffectAll = 3, adAffectAllChapters = 4 }

    public enum SearchDirectionEnum { adSearchForward = 1, adSearchBackward = -1 }

    public enum SeekEnum { adSeekFirstEQ = 1, adSeekLastEQ = 2, adSeekAfterEQ = 4, adSeekAfter = 8, adSeekBeforeEQ = 16, adSeekBefore = 32 }

    public enum CursorOptionEnum
    {
        adHoldRecords = 256, adMovePrevious = 512, adAddNew = 16778240, adDelete = 16779264, adUpdate = 16809984,
        adBookmark = 8192, adApproxPosition = 16384, adUpdateBatch = 65536, adResync = 131072, adNotify = 262144,
        adFind = 524288, adSeek = 4194304, adIndex = 8388608
    }

    public enum StreamTypeEnum { adTypeBinary = 1, adTypeText = 2 }

    public enum SaveOptionsEnum { adSaveCreateNotExist = 1, adSaveCreateOverWrite = 2 }

    // Norsk.LinesAndPrintAll.vb imports these two names (ADO's own names are SchemaEnum and ConnectModeEnum).
    public enum SchemaTypeEnum
    {
        adSchemaProviderSpecific = -1, adSchemaCatalogs = 1, adSchemaColumns = 4, adSchemaIndexes = 12,
        adSchemaProcedures = 16, adSchemaTables = 20, adSchemaPrimaryKeys = 28, adSchemaForeignKeys = 27, adSchemaViews = 23
    }

    public enum ConnectionModeEnum
    {
        adModeUnknown = 0, adModeRead = 1, adModeWrite = 2, adModeReadWrite = 3, adModeShareDenyRead = 4,
        adModeShareDenyWrite = 8, adModeShareExclusive = 12, adModeShareDenyNone = 16
    }

    public enum EditModeEnum { adEditNone = 0, adEditInProgress = 1, adEditAdd = 2, adEditDelete = 4 }

    internal enum FilterGroupEnum { adFilterNone = 0, adFilterPendingRecords = 1, adFilterAffectedRecords = 2, adFilterFetchedRecords = 3, adFilterConflictingRecords = 5 }

    internal enum BookmarkEnum { adBookmarkCurrent = 0, adBookmarkFirst = 1, adBookmarkLast = 2 }

    internal enum PositionEnum { adPosUnknown = -1, adPosBOF = -2, adPosEOF = -3 }

    /// <summary>
    /// ErrorValueEnum is internal here, whereas ADO's ErrorValueEnum is public. AdoError.Create
    /// puts these numbers in the low word of a 0x800A error code, so 3704 surfaces as 0x800A0E78,
    /// the number ADO raises for a closed object.
    /// </summary>
    internal enum ErrorValueEnum
    {
        adErrInvalidArgument = 3001, adErrNoCurrentRecord = 3021, adErrIllegalOperation = 3219, adErrInTransaction = 3246,
        adErrFeatureNotAvailable = 3251, adErrItemNotFound = 3265, adErrObjectClosed = 3704, adErrObjectOpen = 3705
    }
}
