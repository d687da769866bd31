// Stands in for the enumerations of the ADODB interop assembly (Microsoft ActiveX Data Objects),
// with ADO's own values.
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

    public enum ExecuteOptionEnum
    {
        adOptionUnspecified = -1, adAsyncExecute = 16, adAsyncFetch = 32, adAsyncFetchNonBlocking = 64,
        adExecuteNoRecords = 128, adExecuteStream = 1024, adExecuteRecord = 2048
    }

    public enum ParameterDirectionEnum { adParamUnknown = 0, adParamInput = 1, adParamOutput = 2, adParamInputOutput = 3, adParamReturnValue = 4 }

    public enum DataTypeEnum
    {
        adEmpty = 0, adTinyInt = 16, adSmallInt = 2, adInteger = 3, adBigInt = 20, adUnsignedTinyInt = 17,
        adUnsignedSmallInt = 18, adUnsignedInt = 19, adUnsignedBigInt = 21, adSingle = 4, adDouble = 5,
        adCurrency = 6, adDecimal = 14, adNumeric = 131, adBoolean = 11, adError = 10, adUserDefined = 132,
        adVariant = 12, adIDispatch = 9, adIUnknown = 13, adGUID = 72, adDate = 7, adDBDate = 133,
        adDBTime = 134, adDBTimeStamp = 135, adBSTR = 8, adChar = 129, adVarChar = 200, adLongVarChar = 201,
        adWChar = 130, adVarWChar = 202, adLongVarWChar = 203, adBinary = 128, adVarBinary = 204,
        adLongVarBinary = 205, adChapter = 136, adFileTime = 64, adPropVariant = 138, adVarNumeric = 139, adArray = 8192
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

    public enum EditModeEnum { adEditNone = 0, adEditInProgress = 1, adEditAdd = 2, adEditDelete = 4 }

    public enum FilterGroupEnum
    {
        adFilterNone = 0, adFilterPendingRecords = 1, adFilterAffectedRecords = 2, adFilterFetchedRecords = 3,
        adFilterPredicate = 4, adFilterConflictingRecords = 5
    }

    public enum BookmarkEnum { adBookmarkCurrent = 0, adBookmarkFirst = 1, adBookmarkLast = 2 }

    public enum PositionEnum { adPosUnknown = -1, adPosBOF = -2, adPosEOF = -3 }

    public enum RecordStatusEnum
    {
        adRecOK = 0, adRecNew = 1, adRecModified = 2, adRecDeleted = 4, adRecUnmodified = 8
    }

    public enum ResyncEnum { adResyncUnderlyingValues = 1, adResyncAllValues = 2 }

    public enum GetRowsOptionEnum { adGetRowsRest = -1 }

    public enum StringFormatEnum { adClipString = 2 }

    public enum PersistFormatEnum { adPersistADTG = 0, adPersistXML = 1 }

    public enum FieldAttributeEnum
    {
        adFldUnspecified = -1, adFldMayDefer = 2, adFldUpdatable = 4, adFldUnknownUpdatable = 8, adFldFixed = 16,
        adFldIsNullable = 32, adFldMayBeNull = 64, adFldLong = 128, adFldRowID = 256, adFldRowVersion = 512,
        adFldCacheDeferred = 4096, adFldIsChapter = 8192, adFldNegativeScale = 16384, adFldKeyColumn = 32768
    }

    public enum ParameterAttributesEnum { adParamSigned = 16, adParamNullable = 64, adParamLong = 128 }

    public enum IsolationLevelEnum
    {
        adXactUnspecified = -1, adXactChaos = 16, adXactReadUncommitted = 256, adXactBrowse = 256,
        adXactCursorStability = 4096, adXactReadCommitted = 4096, adXactRepeatableRead = 65536,
        adXactSerializable = 1048576, adXactIsolated = 1048576
    }

    public enum XactAttributeEnum { adXactCommitRetaining = 131072, adXactAbortRetaining = 262144 }

    public enum ConnectModeEnum
    {
        adModeUnknown = 0, adModeRead = 1, adModeWrite = 2, adModeReadWrite = 3, adModeShareDenyRead = 4,
        adModeShareDenyWrite = 8, adModeShareExclusive = 12, adModeShareDenyNone = 16, adModeRecursive = 4194304
    }

    public enum ConnectOptionEnum { adConnectUnspecified = -1, adAsyncConnect = 16 }

    public enum ConnectPromptEnum { adPromptAlways = 1, adPromptComplete = 2, adPromptCompleteRequired = 3, adPromptNever = 4 }

    // ADO has no ConnectionModeEnum; the code imports the name (Norsk.26.vb), so it stands here with ConnectModeEnum's values.
    public enum ConnectionModeEnum
    {
        adModeUnknown = 0, adModeRead = 1, adModeWrite = 2, adModeReadWrite = 3, adModeShareDenyRead = 4,
        adModeShareDenyWrite = 8, adModeShareExclusive = 12, adModeShareDenyNone = 16
    }

    public enum SchemaEnum
    {
        adSchemaProviderSpecific = -1, adSchemaCatalogs = 1, adSchemaColumns = 4, adSchemaIndexes = 12,
        adSchemaProcedures = 16, adSchemaTables = 20, adSchemaPrimaryKeys = 28, adSchemaForeignKeys = 27, adSchemaViews = 23
    }

    // Named as the code imports it (Norsk.26.vb); ADO's own name is SchemaEnum.
    public enum SchemaTypeEnum
    {
        adSchemaProviderSpecific = -1, adSchemaCatalogs = 1, adSchemaColumns = 4, adSchemaIndexes = 12,
        adSchemaProcedures = 16, adSchemaTables = 20, adSchemaPrimaryKeys = 28, adSchemaForeignKeys = 27, adSchemaViews = 23
    }

    public enum StreamTypeEnum { adTypeBinary = 1, adTypeText = 2 }

    public enum StreamOpenOptionsEnum { adOpenStreamUnspecified = -1, adOpenStreamAsync = 1, adOpenStreamFromRecord = 4 }

    public enum SaveOptionsEnum { adSaveCreateNotExist = 1, adSaveCreateOverWrite = 2 }

    public enum StreamReadEnum { adReadAll = -1, adReadLine = -2 }

    public enum StreamWriteEnum { adWriteChar = 0, adWriteLine = 1 }

    public enum LineSeparatorEnum { adLF = 10, adCR = 13, adCRLF = -1 }

    public enum ErrorValueEnum
    {
        adErrProviderFailed = 3000, adErrInvalidArgument = 3001, adErrNoCurrentRecord = 3021, adErrIllegalOperation = 3219,
        adErrFeatureNotAvailable = 3251, adErrItemNotFound = 3265, adErrObjectClosed = 3704, adErrObjectOpen = 3705,
        adErrInTransaction = 3246
    }

    public enum EventStatusEnum { adStatusOK = 1, adStatusErrorsOccurred = 2, adStatusCantDeny = 3, adStatusCancel = 4, adStatusUnwantedEvent = 5 }

    public enum MarshalOptionsEnum { adMarshalAll = 0, adMarshalModifiedOnly = 1 }

    public enum CompareEnum { adCompareLessThan = 0, adCompareEqual = 1, adCompareGreaterThan = 2, adCompareNotEqual = 3, adCompareNotComparable = 4 }
}
