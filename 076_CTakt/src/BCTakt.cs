/*
 * Declares two hidden COM interfaces for calling a COM component from managed code. Both list the
 * same methods with the same signatures and DispIds and differ only in their GUIDs. Almost every
 * parameter is [In][Out] by reference: the runtime marshals the caller's value to the COM side
 * and, after the call, copies whatever the callee left there back into the caller's variable.
 * Strings cross as BSTRs.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Microsoft.CSharp;

namespace CTakt
{
    /// <summary>
    /// ComImport makes the runtime treat this as an existing COM interface identified by the GUID
    /// rather than defining a new one; FHidden only keeps it out of type-library browsers.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [Guid("2331299C-0F31-4115-B439-86501FCA25A4")]
    public interface BCTakt___v0
    {
    /// <summary>
    /// Because all three arguments are ref, callers must pass variables, not literals. After the
    /// call those variables hold whatever the COM side wrote back, even ones the caller meant only
    /// as input.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030002)]
    void InitCTakt([In][Out][MarshalAs(UnmanagedType.BStr)] ref string ConnectionParameter, [In][Out] ref short OpusLangID, [In][Out] ref short dbType);

    /// <summary>
    /// With no InterfaceType attribute the interface is dual, so declaration order fixes each
    /// method's vtable slot. Reordering, inserting or removing members shifts every later call. The
    /// DispIds, which skip values such as 0x60030003 to 0x60030005, must also stay as they are.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030006)]
    void OpenExistCase([In][Out] ref int CTaktId);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030007)]
    void OpenExistFHP([In][Out] ref int FHPId);
    
    [DispId(0x60030008)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void OpenSearchPatient([In][Out] ref int PID);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030009)]
    void OpenWithNewCase([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x6003000a)]
    void OpenWithNewFHP([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID, [In][Out] ref int FHPId);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x6003000b)]
    void OpenCTakt();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x6003000d)]
    void ReadNewFHP([In][Out] ref int FHPId);

    [DispId(0x6003000e)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void ReadExistCase([In][Out] ref int CTaktId);

    /// <summary>
    /// The bool result is marshaled as a COM VARIANT_BOOL by default.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030010)]
    bool FHPExists([In][Out] ref int FHPId);

    /// <summary>
    /// CTaktOutputPath is the only argument here passed [In] by value, so nothing is copied back
    /// from it; the other six may return changed. The BSTR result becomes a managed string.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030011)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string WriteNewCase([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string SSN, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string FirstName, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string LastName, [In][MarshalAs(UnmanagedType.BStr)] string CTaktOutputPath);

    [DispId(0x60030013)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void ReadNewCase([In][Out] ref int PID);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x6003001c)]
    void AddNewCTaktUser([In][Out] ref int PID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string UserName);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x6003001d)]
    void UpdateCTaktUser([In][Out] ref int PID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string UserName);

    [DispId(0x6003001e)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void DeleteCTaktUser([In][Out] ref int PID);

    [DispId(0x60030027)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string GetCTaktUserByPID([In][Out] ref int PID);

    /// <summary>
    /// Alongside the bool result, ErrCode and ErrMsg are by reference, so values the COM side
    /// leaves in them reach the caller and overwrite whatever the variables held.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030030)]
    bool OKToSend([In][Out] ref int FHPId, [In][Out] ref short ErrCode, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string ErrMsg);
    }

    /// <summary>
    /// Same members, signatures and DispIds as the interface above under another GUID; keeping the
    /// two in step keeps each DispId naming the same method on both.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [Guid("532E8356-85C9-4A22-8017-DE139B7AEB60")]
    public interface BCTakt___v1
    {
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030002)]
    void InitCTakt([In][Out][MarshalAs(UnmanagedType.BStr)] ref string ConnectionParameter, [In][Out] ref short OpusLangID, [In][Out] ref short dbType);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030006)]
    void OpenExistCase([In][Out] ref int CTaktId);

    [DispId(0x60030007)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void OpenExistFHP([In][Out] ref int FHPId);
    
    [DispId(0x60030008)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void OpenSearchPatient([In][Out] ref int PID);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030009)]
    void OpenWithNewCase([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID);
    
    [DispId(0x6003000a)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void OpenWithNewFHP([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID, [In][Out] ref int FHPId);

    [DispId(0x6003000b)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void OpenCTakt();

    [DispId(0x6003000d)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void ReadNewFHP([In][Out] ref int FHPId);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x6003000e)]
    void ReadExistCase([In][Out] ref int CTaktId);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030010)]
    bool FHPExists([In][Out] ref int FHPId);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030011)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string WriteNewCase([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string SSN, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string FirstName, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string LastName, [In][MarshalAs(UnmanagedType.BStr)] string CTaktOutputPath);

    [DispId(0x60030013)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void ReadNewCase([In][Out] ref int PID);

    [DispId(0x6003001c)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void AddNewCTaktUser([In][Out] ref int PID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string UserName);

    [DispId(0x6003001d)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void UpdateCTaktUser([In][Out] ref int PID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string UserName);

    [DispId(0x6003001e)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    void DeleteCTaktUser([In][Out] ref int PID);

    [DispId(0x60030027)]
    [MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string GetCTaktUserByPID([In][Out] ref int PID);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0x60030030)]
    bool OKToSend([In][Out] ref int FHPId, [In][Out] ref short ErrCode, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string ErrMsg);
    }
}
