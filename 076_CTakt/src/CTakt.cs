/*
 * Declares managed views of a COM component so .NET code can call it: one creatable class whose
 * members are all extern and forwarded by the runtime to the registered COM object, and two
 * interfaces with identical members. Calls take integer keys and BSTR text, and return strings,
 * booleans, integers or ADODB Recordset objects. Almost every argument is a ref marked In/Out, so
 * the component can change the caller's variables. Nothing here holds state; any state lives in
 * the COM object behind the runtime-callable wrapper.
 */
namespace CTakt
{
    using ADODB;
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid makes `new DBCTaktClass()` create the registered COM class with
    /// that CLSID, not a managed object. TypeLibType(2) is the FCanCreate flag, and
    /// ClassInterface((short)0) is ClassInterfaceType.None, so no class interface is generated and
    /// members are reached through the implemented interfaces. Changing the Guid points the wrapper
    /// at a different registration, or at none.
    /// </summary>
    [Guid("6D38BA4F-025F-4CAF-A15E-12A1A5A7566F"), TypeLibType(2), ClassInterface((short) 0), ComImport]
    public class DBCTaktClass : _DBCTakt, DBCTakt
    {
        /// <summary>
        /// Each member is extern with InternalCall, so it has no managed body and the runtime
        /// dispatches the call to the COM object. The DispId must equal the identifier in the
        /// component's type library, because late-bound callers look members up by it. DispIds in
        /// this class are not in declaration order, so when reordering, keep each value with its
        /// own method.
        /// </summary>
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool CaseExists([In, Out] ref int FHPId, [In, Out] ref int CaseTypeId);
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool CaseExistsPID([In, Out] ref int PID, [In, Out] ref int CaseTypeId, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string CaseId);
        /// <summary>
        /// All nine parameters are refs marked In/Out, so values the component writes, including to
        /// the integer IDs, flow back into the caller's variables. OpusCaseId is marked Optional,
        /// which lets COM-aware callers leave it out.
        /// </summary>
        [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddNewCase([In, Out] ref int PID, [In, Out] ref int BID, [In, Out] ref int RID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string CaseId, [In, Out] ref int FHP_ID, [In, Out] ref int CaseTypeId, [In, Out] ref int StatusCode, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string CTaktUser, [In, Optional, Out, MarshalAs(UnmanagedType.BStr)] ref string OpusCaseId);
        [DispId(0x60030017), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddNewCTaktUser([In, Out] ref int PID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string UserName);
        /// <summary>
        /// The string key is passed by ref as a BSTR, so the caller must supply an assigned
        /// variable, not a literal, and the variable may hold a different value after the call.
        /// </summary>
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeleteCase([In, Out, MarshalAs(UnmanagedType.BStr)] ref string CaseId);
        [DispId(0x60030019), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeleteCTaktUser([In, Out] ref int PID);
        [DispId(0x60030003), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeleteFHP([In, Out] ref int FHPId);
        /// <summary>
        /// Methods returning ADODB.Recordset marshal the result as a COM interface, so the caller
        /// receives a runtime wrapper around the component's recordset object.
        /// </summary>
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset GetBIDById([In, Out] ref int BID);
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetCaseIdByCTaktId([In, Out] ref int CTaktId);
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetCityByPostnr([In, Out] ref int Postnr);
        [DispId(0x6003001d), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetCTaktUserByCode1([In, Out] ref int Code1);
        [DispId(0x6003001a), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetCTaktUserByPID([In, Out] ref int PID);
        /// <summary>
        /// Returns a plain 32-bit integer, unlike the neighbouring lookups, which return Recordset
        /// objects or BSTR strings.
        /// </summary>
        [DispId(0x60030009), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetCTaktIdByFHPId([In, Out] ref int FHPId);
        [DispId(0x60030008), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset GetFHPById([In, Out] ref int FHPId);
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset GetPatientByPID([In, Out] ref int PID);
        [DispId(0x60030014), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset GetPatientSSNByPID([In, Out] ref int PID);
        [DispId(0x6003000c), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset GetPIDById([In, Out] ref int PID);
        [DispId(0x6003000f), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset GetPreRequestCostByFHPid([In, Out] ref int FHPId);
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset GetRIDById([In, Out] ref int RID);
        /// <summary>
        /// The only member here with neither parameters nor a return value.
        /// </summary>
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InitConnection();
        /// <summary>
        /// The two update methods differ in their key. This one identifies the case by its string
        /// CaseId, while UpdateCaseById takes the integer CTaktId and passes CaseId along as data.
        /// </summary>
        [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void UpdateCase([In, Out, MarshalAs(UnmanagedType.BStr)] ref string CaseId, [In, Out] ref int OpusId, [In, Out] ref int CaseStatus, [In, Out] ref int CaseTypeId);
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void UpdateCaseById([In, Out] ref int CTaktId, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string CaseId, [In, Out] ref int CaseStatus);
        [DispId(0x60030018), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void UpdateCTaktUser([In, Out] ref int PID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string UserName);
        [DispId(0x6003000e), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool PreRequestCostExists([In, Out] ref int FHPId);
    }

    /// <summary>
    /// TypeLibType(0x10) is the FHidden flag, and ComImport with this Guid binds the interface to
    /// that IID. Casting a COM object to this type triggers QueryInterface for it and throws
    /// InvalidCastException if the object does not implement it. With no InterfaceType attribute,
    /// the runtime treats the interface as dual, so vtable slots follow declaration order; adding,
    /// removing or reordering members shifts every later slot.
    /// </summary>
    [Guid("09BCA3C1-D8DD-407C-B0E3-B3132380BA65"), TypeLibType(0x10), ComImport]
    public interface BCTakt___v2
    {
        /// <summary>
        /// The connection text and two short codes are all passed by reference. A short maps to a
        /// 16-bit COM integer, so only values from -32768 to 32767 can be passed.
        /// </summary>
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        void InitCTakt([In, Out, MarshalAs(UnmanagedType.BStr)] ref string ConnectionParameter, [In, Out] ref short OpusLangID, [In, Out] ref short dbType);
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenExistCase([In, Out] ref int CTaktId);
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenExistFHP([In, Out] ref int FHPId);
        [DispId(0x60030008), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenSearchPatient([In, Out] ref int PID);
        [DispId(0x60030009), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenWithNewCase([In, Out] ref int PID, [In, Out] ref int BID, [In, Out] ref int RID);
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenWithNewFHP([In, Out] ref int PID, [In, Out] ref int BID, [In, Out] ref int RID, [In, Out] ref int FHPId);
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenCTakt();
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall)]
        void ReadNewFHP([In, Out] ref int FHPId);
        [DispId(0x6003000e), MethodImpl(MethodImplOptions.InternalCall)]
        void ReadExistCase([In, Out] ref int CTaktId);
        [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall)]
        bool FHPExists([In, Out] ref int FHPId);
        /// <summary>
        /// CTaktOutputPath is the only parameter that is In-only and passed by value, so changes
        /// the component makes to it never reach the caller. The method's result comes back as the
        /// BSTR return value.
        /// </summary>
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string WriteNewCase([In, Out] ref int PID, [In, Out] ref int BID, [In, Out] ref int RID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string SSN, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string FirstName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string LastName, [In, MarshalAs(UnmanagedType.BStr)] string CTaktOutputPath);
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
        void ReadNewCase([In, Out] ref int PID);
        [DispId(0x6003001c), MethodImpl(MethodImplOptions.InternalCall)]
        void AddNewCTaktUser([In, Out] ref int PID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string UserName);
        [DispId(0x6003001d), MethodImpl(MethodImplOptions.InternalCall)]
        void UpdateCTaktUser([In, Out] ref int PID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string UserName);
        [DispId(0x6003001e), MethodImpl(MethodImplOptions.InternalCall)]
        void DeleteCTaktUser([In, Out] ref int PID);
        [DispId(0x60030027), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCTaktUserByPID([In, Out] ref int PID);
        /// <summary>
        /// ErrCode and ErrMsg are In/Out refs beside the boolean result, so whatever the component
        /// writes to them is visible after the call returns. C# requires ref arguments to be
        /// definitely assigned, so callers must initialise both before calling.
        /// </summary>
        [DispId(0x60030030), MethodImpl(MethodImplOptions.InternalCall)]
        bool OKToSend([In, Out] ref int FHPId, [In, Out] ref short ErrCode, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string ErrMsg);
    }

    /// <summary>
    /// Has the same members, signatures and DispIds as BCTakt___v2 but a different Guid, so it is a
    /// separate COM interface. A cast succeeds only for the interface the object actually
    /// implements, and the two types are not interchangeable in C# even though their members match.
    /// </summary>
    [Guid("A4312B61-96DD-47DF-A5E0-44351B67D58D"), TypeLibType(0x10), ComImport]
    public interface BCTakt___v3
    {
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        void InitCTakt([In, Out, MarshalAs(UnmanagedType.BStr)] ref string ConnectionParameter, [In, Out] ref short OpusLangID, [In, Out] ref short dbType);
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenExistCase([In, Out] ref int CTaktId);
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenExistFHP([In, Out] ref int FHPId);
        [DispId(0x60030008), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenSearchPatient([In, Out] ref int PID);
        [DispId(0x60030009), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenWithNewCase([In, Out] ref int PID, [In, Out] ref int BID, [In, Out] ref int RID);
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenWithNewFHP([In, Out] ref int PID, [In, Out] ref int BID, [In, Out] ref int RID, [In, Out] ref int FHPId);
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenCTakt();
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall)]
        void ReadNewFHP([In, Out] ref int FHPId);
        [DispId(0x6003000e), MethodImpl(MethodImplOptions.InternalCall)]
        void ReadExistCase([In, Out] ref int CTaktId);
        [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall)]
        bool FHPExists([In, Out] ref int FHPId);
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string WriteNewCase([In, Out] ref int PID, [In, Out] ref int BID, [In, Out] ref int RID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string SSN, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string FirstName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string LastName, [In, MarshalAs(UnmanagedType.BStr)] string CTaktOutputPath);
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
        void ReadNewCase([In, Out] ref int PID);
        [DispId(0x6003001c), MethodImpl(MethodImplOptions.InternalCall)]
        void AddNewCTaktUser([In, Out] ref int PID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string UserName);
        [DispId(0x6003001d), MethodImpl(MethodImplOptions.InternalCall)]
        void UpdateCTaktUser([In, Out] ref int PID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string UserName);
        [DispId(0x6003001e), MethodImpl(MethodImplOptions.InternalCall)]
        void DeleteCTaktUser([In, Out] ref int PID);
        [DispId(0x60030027), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCTaktUserByPID([In, Out] ref int PID);
        /// <summary>
        /// As the last declared member, it occupies the final vtable slot of this dual interface,
        /// so any member appended to the component's interface would belong after it.
        /// </summary>
        [DispId(0x60030030), MethodImpl(MethodImplOptions.InternalCall)]
        bool OKToSend([In, Out] ref int FHPId, [In, Out] ref short ErrCode, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string ErrMsg);
    }
}
