/*
 * Declares the shape of an external COM object that handles cases, users and lookups, so managed
 * code can call it through interop with no C# implementation behind it. Each call crosses into
 * COM: integers travel by reference, strings travel as BSTRs, and query results come back as ADODB
 * Recordset interface pointers that the runtime wraps. Disabling warning 1591 stops the compiler
 * from flagging the public members for having no XML documentation.
 */
#pragma warning disable 1591

namespace CTakt
{
    /// <summary>
    /// ComImport tells the runtime not to expect a managed implementation, so it binds to the COM
    /// interface whose IID is the GUID below; if that GUID is changed, casting the COM object to
    /// this interface fails. The value 16 is TypeLibTypeFlags.FHidden. Without an InterfaceType
    /// attribute the interface is treated as dual, so early-bound calls use vtable slots taken from
    /// declaration order, and inserting, removing or reordering members shifts every later slot.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(16)]
    [System.Runtime.InteropServices.GuidAttribute("3B1B1497-64F0-4800-B3AF-F8EC47B4FBCF")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface DBCTakt___v0
    {
        /// <summary>
        /// InternalCall leaves the body to the runtime's COM stub. The DispId is the dispatch
        /// number that late-bound callers use to reach this method, so it has to match the number
        /// the component publishes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        void InitConnection();
        
        /// <summary>
        /// A ref int is passed as a pointer, so the caller must supply a variable rather than a
        /// literal, and any value the component writes there is visible in that variable after the
        /// call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        void DeleteFHP(ref int FHPId);
        
        /// <summary>
        /// The string is converted to a BSTR for the call. Because it is passed by reference,
        /// whatever BSTR the component leaves there becomes the caller's string on return.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        void DeleteCase([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId);
        
        /// <summary>
        /// The returned BSTR is converted to a managed string, and the marshaler frees the native
        /// copy.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCaseIdByCTaktId(ref int CTaktId);
        
        /// <summary>
        /// By default a bool in a COM interface method is marshaled as VARIANT_BOOL, so the
        /// component's result arrives here as an ordinary managed bool.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        bool CaseExists(ref int FHPId, ref int CaseTypeId);
        
        /// <summary>
        /// All three arguments are passed by reference, including the CaseId string, so the
        /// component can write into any of them, and the caller sees whatever values are left after
        /// the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        bool CaseExistsPID(ref int PID, ref int CaseTypeId, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId);
        
        /// <summary>
        /// The Recordset returns as a COM interface pointer wrapped in a runtime callable wrapper,
        /// which keeps the underlying object alive until the wrapper is released or collected.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetFHPById(ref int FHPId);
        
        /// <summary>
        /// The int result comes back directly, while FHPId is still sent by reference like every
        /// int parameter here.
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
        
        /// <summary>
        /// Postnr goes in as a by-reference int, and the answer comes back as a BSTR that is
        /// converted to a managed string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809357)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCityByPostnr(ref int Postnr);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        bool PreRequestCostExists(ref int FHPId);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset GetPreRequestCostByFHPid(ref int FHPId);
        
        /// <summary>
        /// Every one of the nine parameters is passed by reference, so each needs its own variable
        /// at the call site. OpusCaseId carries OptionalAttribute, which marks it optional in the
        /// COM signature while the eight parameters before it stay required.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        void AddNewCase(ref int PID, ref int BID, ref int RID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId, ref int FHP_ID, ref int CaseTypeId, ref int StatusCode, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CTaktUser, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string OpusCaseId);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        void UpdateCaseById(ref int CTaktId, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CaseId, ref int CaseStatus);
        
        /// <summary>
        /// The declared parameter order must match the component's, because COM binds arguments by
        /// position. If the int parameters were swapped here, the code would still compile but
        /// OpusId, CaseStatus and CaseTypeId would arrive in the wrong slots.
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
        /// The DispIds jump here from 1610809364 to 1610809367, leaving two numbers unused in this
        /// interface. The numbers come from the component, so they must not be renumbered to close
        /// the gap.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809367)]
        void AddNewCTaktUser(ref int PID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string UserName);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809368)]
        void UpdateCTaktUser(ref int PID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string UserName);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        void DeleteCTaktUser(ref int PID);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809370)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCTaktUserByPID(ref int PID);
        
        /// <summary>
        /// The DispIds jump again, from 1610809370 to 1610809373, skipping two more numbers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCTaktUserByCode1(ref int Code1);
    }
}
