/*
 * Declares the creatable COM class for the component. Constructing it with new makes the runtime
 * create the COM object registered under the class GUID. Every method and event is extern, so each
 * call is forwarded to that object instead of running managed code. The methods reuse the DispIds
 * of the interfaces in BCTakt.cs. ComSourceInterfaces names CTakt.__BCTakt as the interface
 * through which the object raises CloseCtakt and UpdateJournal.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Microsoft.CSharp;

namespace CTakt
{
    [ComImport]
    [Guid("3919092A-19AA-44BD-A2B3-D9E7C0C674DC")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("CTakt.__BCTakt\0\0")]
    public class BCTaktClass : _BCTakt, BCTakt, __BCTakt_Event
    {
        /// <summary>
        /// There is no managed body: InternalCall with extern leaves the runtime to dispatch the
        /// call to the COM object. The ref arguments are copied back after the call, as with the
        /// interface methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030002)]
        public virtual extern void InitCTakt([In][Out][MarshalAs(UnmanagedType.BStr)] ref string ConnectionParameter, [In][Out] ref short OpusLangID, [In][Out] ref short dbType);
    
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030006)]
        public virtual extern void OpenExistCase([In][Out] ref int CTaktId);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030007)]
        public virtual extern void OpenExistFHP([In][Out] ref int FHPId);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030008)]
        public virtual extern void OpenSearchPatient([In][Out] ref int PID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030009)]
        public virtual extern void OpenWithNewCase([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID);
    
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000a)]
        public virtual extern void OpenWithNewFHP([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID, [In][Out] ref int FHPId);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000b)]
        public virtual extern void OpenCTakt();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000d)]
        public virtual extern void ReadNewFHP([In][Out] ref int FHPId);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000e)]
        public virtual extern void ReadExistCase([In][Out] ref int CTaktId);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030010)]
        public virtual extern bool FHPExists([In][Out] ref int FHPId);

        /// <summary>
        /// As in the interfaces, CTaktOutputPath is the one argument not passed by reference, so
        /// changes the COM side makes to it never reach the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030011)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string WriteNewCase([In][Out] ref int PID, [In][Out] ref int BID, [In][Out] ref int RID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string SSN, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string FirstName, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string LastName, [In][MarshalAs(UnmanagedType.BStr)] string CTaktOutputPath);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030013)]
        public virtual extern void ReadNewCase([In][Out] ref int PID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003001c)]
        public virtual extern void AddNewCTaktUser([In][Out] ref int PID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string UserName);
    
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003001d)]
        public virtual extern void UpdateCTaktUser([In][Out] ref int PID, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string UserName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003001e)]
        public virtual extern void DeleteCTaktUser([In][Out] ref int PID);
    
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030027)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetCTaktUserByPID([In][Out] ref int PID);
    
        /// <summary>
        /// The DispId here must match the interfaces' OKToSend, or late-bound calls by DispId would
        /// reach a different method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030030)]
        public virtual extern bool OKToSend([In][Out] ref int FHPId, [In][Out] ref short ErrCode, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string ErrMsg);

        /// <summary>
        /// Adding and removing handlers has no managed body either; the runtime performs both.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern event __BCTakt_CloseCtaktEventHandler CloseCtakt;

        /// <summary>
        /// Declared like CloseCtakt, with its own delegate type and no managed accessor bodies.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern event __BCTakt_UpdateJournalEventHandler UpdateJournal;
    }
}
