/*
 * Describes an external COM object's operations on cases, users and lookup data so managed code
 * can call them through interop, with the runtime supplying the implementation. Integers are
 * passed by reference, strings are marshaled as BSTRs, and lookups return ADODB Recordset
 * interface pointers wrapped for managed use. Warning 1591 is switched off so that the
 * undocumented public members do not raise missing-comment warnings.
 */
#pragma warning disable 1591

namespace CTakt
{
    /// <summary>
    /// ComImport makes the runtime resolve this type as the COM interface with the GUID below as
    /// its IID, so an object that does not expose that IID cannot be cast to it. Flag value 16 is
    /// TypeLibTypeFlags.FHidden. Since no InterfaceType is given, the interface is dual: early
    /// binding follows declaration order to pick vtable slots, so the member sequence here must
    /// stay as it is.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(16)]
    [System.Runtime.InteropServices.GuidAttribute("FFE44438-F300-40AF-9C14-78CA75ABC192")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface DBCTakt___v1
    {
        /// <summary>
        /// The runtime's COM stub provides the body because of InternalCall. Late-bound callers
        /// locate the method by this DispId, which must equal the component's own number.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        void InitConnection();
        
        /// <summary>
        /// Because the int is passed by reference, the COM side receives its address, and a value
        /// it stores there replaces the caller's variable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        void DeleteFHP(ref int FHPId);
        
        /// <summary>
        /// CaseId is marshaled to a BSTR on the way in, and back to a managed string on the way out
        /// because of the ref.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        void DeleteCase([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCaseIdByCTaktId(ref int CTaktId);
        
        /// <summary>
        /// The bool result uses the default VARIANT_BOOL marshaling for COM methods.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        bool CaseExists(ref int FHPId, ref int CaseTypeId);
        
        /// <summary>
        /// The by-reference CaseId string sits alongside two by-reference ints, so the component
        /// may change any of the three before returning.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        bool CaseExistsPID(ref int PID, ref int CaseTypeId, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId);
        
        /// <summary>
        /// The runtime wraps the returned Recordset pointer in a callable wrapper, and the native
        /// object lives as long as that wrapper does.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetFHPById(ref int FHPId);
        
        /// <summary>
        /// The key goes in by reference and an int comes back as the plain return value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809353)]
        int GetCTaktIdByFHPId(ref int FHPId);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809354)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetBIDById(ref int BID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809355)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetRIDById(ref int RID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809356)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetPIDById(ref int PID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809357)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCityByPostnr(ref int Postnr);
        
        /// <summary>
        /// The existence check comes back as a VARIANT_BOOL converted to bool, with the key passed
        /// by reference.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        bool PreRequestCostExists(ref int FHPId);
        
        /// <summary>
        /// Like the other lookups, this takes one by-reference int key and yields a wrapped
        /// Recordset.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetPreRequestCostByFHPid(ref int FHPId);
        
        /// <summary>
        /// All nine arguments are passed by reference and need variables at the call site.
        /// OptionalAttribute on the final OpusCaseId marks only that parameter as optional in the
        /// COM signature.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        void AddNewCase(ref int PID, ref int BID, ref int RID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId, ref int FHP_ID, ref int CaseTypeId, ref int StatusCode, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CTaktUser, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string OpusCaseId);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        void UpdateCaseById(ref int CTaktId, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId, ref int CaseStatus);
        
        /// <summary>
        /// COM matches arguments by position, so this parameter order has to mirror the
        /// component's. Reordering the ints would compile silently but send each value to the wrong
        /// parameter.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        void UpdateCase([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId, ref int OpusId, ref int CaseStatus, ref int CaseTypeId);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetPatientByPID(ref int PID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809364)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetPatientSSNByPID(ref int PID);
        
        /// <summary>
        /// Two DispIds, 1610809365 and 1610809366, have no member here. The numbering comes from
        /// the component and must not be compacted.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809367)]
        void AddNewCTaktUser(ref int PID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string UserName);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809368)]
        void UpdateCTaktUser(ref int PID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string UserName);
        
        /// <summary>
        /// Like the other user operations, this one is keyed by a by-reference PID.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        void DeleteCTaktUser(ref int PID);
        
        /// <summary>
        /// The returned BSTR becomes a managed string, and the marshaler releases the native one.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809370)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCTaktUserByPID(ref int PID);
        
        /// <summary>
        /// The DispIds skip 1610809371 and 1610809372 before this member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCTaktUserByCode1(ref int Code1);
    }
}
