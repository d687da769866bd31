/*
 * Declares managed views of COM interfaces so .NET code can call a COM server component and take
 * its callbacks through interop. No member has a body: each call is routed by the runtime to the
 * COM object behind the interface. ICoPPPCOMServer holds the requests. Each returns void and
 * reports its status through the in/out integer lRetVal, while strings cross as BSTRs.
 * _ICoPPPCOMServerEvents is a dispatch-only callback interface, and the delegate at the end
 * mirrors its HandleEvent signature. IPPPServerFireEvent has the same three-parameter shape as
 * HandleEvent.
 */
namespace PPPCOMSERVERLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport makes this a contract only, with TypeLibType 4160 being FDispatchable (4096) plus
    /// FDual (64). Without an InterfaceType attribute the runtime binds it as dual, through the
    /// vtable, so declaration order must keep matching the type library: inserting or reordering a
    /// method shifts every later slot. DispIds 1 to 22 serve late-bound callers. Since all methods
    /// return void, lRetVal, marked In and Out, is where each reports its result. Each out string
    /// in GetResponse is followed by a by-value int giving its maximum length. Some extra
    /// parameters carry no In, so they marshal both ways by default.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4160)]
    [System.Runtime.InteropServices.GuidAttribute("33EF9EE2-6323-4F7A-918D-8A0DB4D72F44")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface ICoPPPCOMServer {
        
        // Initialise method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void Initialise(
                        [System.Runtime.InteropServices.In()]
                        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                        ref string initProperties, 
                        [System.Runtime.InteropServices.In()]
                        [System.Runtime.InteropServices.Out()]
                        ref int lRetVal);
        
        // SendRequest method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void SendRequest(
                         [System.Runtime.InteropServices.In()]
                         int reqProfile, 
                         [System.Runtime.InteropServices.In()]
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         ref string reqData, 
                         [System.Runtime.InteropServices.In()]
                         [System.Runtime.InteropServices.Out()]
                         ref int lRetVal);
        
        // GetResponse method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void GetResponse(
                         [System.Runtime.InteropServices.In()]
                         int respProfile, 
                         [System.Runtime.InteropServices.In()]
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         ref string respType, 
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         out string respData, 
                         [System.Runtime.InteropServices.In()]
                         int respDataMaxlen, 
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         out string respDataPr1, 
                         [System.Runtime.InteropServices.In()]
                         int respDataPr1Maxlen, 
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         out string respDataPr2, 
                         [System.Runtime.InteropServices.In()]
                         int respDataPr2Maxlen, 
                         [System.Runtime.InteropServices.In()]
                         ref int selMerchantId, 
                         [System.Runtime.InteropServices.In()]
                         ref int selTermId, 
                         [System.Runtime.InteropServices.In()]
                         [System.Runtime.InteropServices.Out()]
                         ref int lRetVal, 
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         ref string extra);
        
        // CancelReq method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void CancelReq(
                       [System.Runtime.InteropServices.In()]
                       ref int selMerchantId, 
                       [System.Runtime.InteropServices.In()]
                       ref int selTermId, 
                       [System.Runtime.InteropServices.In()]
                       [System.Runtime.InteropServices.Out()]
                       ref int lRetVal);
        
        // AddVoiceAuthCode method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void AddVoiceAuthCode(
                              [System.Runtime.InteropServices.In()]
                              [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                              ref string voiceAuthCode, 
                              [System.Runtime.InteropServices.In()]
                              ref int selMerchantId, 
                              [System.Runtime.InteropServices.In()]
                              ref int selTermId, 
                              [System.Runtime.InteropServices.In()]
                              [System.Runtime.InteropServices.Out()]
                              ref int lRetVal);
        
        // Purchase method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        void Purchase(
                      [System.Runtime.InteropServices.In()]
                      int reqProfile, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                      ref string posRef, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                      ref string operId, 
                      [System.Runtime.InteropServices.In()]
                      int totAmount, 
                      [System.Runtime.InteropServices.In()]
                      ref int cashAmount, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                      ref string curr, 
                      [System.Runtime.InteropServices.In()]
                      ref int ppui, 
                      [System.Runtime.InteropServices.In()]
                      ref int selMerchantId, 
                      [System.Runtime.InteropServices.In()]
                      ref int selTermId, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.Out()]
                      ref int lRetVal, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                      ref string extra);
        
        // PurchaseManual method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        void PurchaseManual(
                            [System.Runtime.InteropServices.In()]
                            int reqProfile, 
                            [System.Runtime.InteropServices.In()]
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                            ref string posRef, 
                            [System.Runtime.InteropServices.In()]
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                            ref string operId, 
                            [System.Runtime.InteropServices.In()]
                            int totAmount, 
                            [System.Runtime.InteropServices.In()]
                            ref int cashAmount, 
                            [System.Runtime.InteropServices.In()]
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                            ref string curr, 
                            [System.Runtime.InteropServices.In()]
                            ref int ppui, 
                            [System.Runtime.InteropServices.In()]
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                            ref string cardNum, 
                            [System.Runtime.InteropServices.In()]
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                            ref string expDate, 
                            [System.Runtime.InteropServices.In()]
                            ref int cvv, 
                            [System.Runtime.InteropServices.In()]
                            ref int selMerchantId, 
                            [System.Runtime.InteropServices.In()]
                            ref int selTermId, 
                            [System.Runtime.InteropServices.In()]
                            [System.Runtime.InteropServices.Out()]
                            ref int lRetVal, 
                            [System.Runtime.InteropServices.In()]
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                            ref string extra);
        
        // Return method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void Return(
                    [System.Runtime.InteropServices.In()]
                    int reqProfile, 
                    [System.Runtime.InteropServices.In()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string posRef, 
                    [System.Runtime.InteropServices.In()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string operId, 
                    [System.Runtime.InteropServices.In()]
                    int totAmount, 
                    [System.Runtime.InteropServices.In()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string curr, 
                    [System.Runtime.InteropServices.In()]
                    ref int selMerchantId, 
                    [System.Runtime.InteropServices.In()]
                    ref int selTermId, 
                    [System.Runtime.InteropServices.In()]
                    [System.Runtime.InteropServices.Out()]
                    ref int lRetVal, 
                    [System.Runtime.InteropServices.In()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string extra);
        
        // ReturnManual method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        void ReturnManual(
                          [System.Runtime.InteropServices.In()]
                          int reqProfile, 
                          [System.Runtime.InteropServices.In()]
                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                          ref string posRef, 
                          [System.Runtime.InteropServices.In()]
                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                          ref string operId, 
                          [System.Runtime.InteropServices.In()]
                          int totAmount, 
                          [System.Runtime.InteropServices.In()]
                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                          ref string curr, 
                          [System.Runtime.InteropServices.In()]
                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                          ref string cardNum, 
                          [System.Runtime.InteropServices.In()]
                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                          ref string expDate, 
                          [System.Runtime.InteropServices.In()]
                          ref int cvv, 
                          [System.Runtime.InteropServices.In()]
                          ref int selMerchantId, 
                          [System.Runtime.InteropServices.In()]
                          ref int selTermId, 
                          [System.Runtime.InteropServices.In()]
                          [System.Runtime.InteropServices.Out()]
                          ref int lRetVal, 
                          [System.Runtime.InteropServices.In()]
                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                          ref string extra);
        
        // Reversal method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        void Reversal(
                      [System.Runtime.InteropServices.In()]
                      int reqProfile, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                      ref string posRef, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                      ref string operId, 
                      [System.Runtime.InteropServices.In()]
                      ref int ppui, 
                      [System.Runtime.InteropServices.In()]
                      ref int selMerchantId, 
                      [System.Runtime.InteropServices.In()]
                      ref int selTermId, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.Out()]
                      ref int lRetVal, 
                      [System.Runtime.InteropServices.In()]
                      [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                      ref string extra);
        
        // AcceptDuplicate method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        void AcceptDuplicate(
                             [System.Runtime.InteropServices.In()]
                             int accept, 
                             [System.Runtime.InteropServices.In()]
                             ref int selMerchantId, 
                             [System.Runtime.InteropServices.In()]
                             ref int selTermId, 
                             [System.Runtime.InteropServices.In()]
                             [System.Runtime.InteropServices.Out()]
                             ref int lRetVal);
        
        // GetCardInfo method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        void GetCardInfo(
                         [System.Runtime.InteropServices.In()]
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         ref string operId, 
                         [System.Runtime.InteropServices.In()]
                         ref int selMerchantId, 
                         [System.Runtime.InteropServices.In()]
                         ref int selTermId, 
                         [System.Runtime.InteropServices.In()]
                         [System.Runtime.InteropServices.Out()]
                         ref int lRetVal, 
                         [System.Runtime.InteropServices.In()]
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         ref string extra);
        
        // RequestReport method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        void RequestReport(
                           [System.Runtime.InteropServices.In()]
                           int reportType, 
                           [System.Runtime.InteropServices.In()]
                           ref int acquirerId, 
                           [System.Runtime.InteropServices.In()]
                           ref int profileId, 
                           [System.Runtime.InteropServices.In()]
                           ref int selMerchantId, 
                           [System.Runtime.InteropServices.In()]
                           ref int selTermId, 
                           [System.Runtime.InteropServices.In()]
                           [System.Runtime.InteropServices.Out()]
                           ref int lRetVal, 
                           [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                           ref string extra);
        
        // Reconciliation method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        void Reconciliation(
                            [System.Runtime.InteropServices.In()]
                            int reqProfile, 
                            [System.Runtime.InteropServices.In()]
                            ref int selMerchantId, 
                            [System.Runtime.InteropServices.In()]
                            ref int selTermId, 
                            [System.Runtime.InteropServices.In()]
                            [System.Runtime.InteropServices.Out()]
                            ref int lRetVal, 
                            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                            ref string extra);
        
        // PreAuthorization method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        void PreAuthorization(
                              [System.Runtime.InteropServices.In()]
                              int reqProfile, 
                              [System.Runtime.InteropServices.In()]
                              [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                              ref string posRef, 
                              [System.Runtime.InteropServices.In()]
                              [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                              ref string operId, 
                              [System.Runtime.InteropServices.In()]
                              int amount, 
                              [System.Runtime.InteropServices.In()]
                              [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                              ref string curr, 
                              [System.Runtime.InteropServices.In()]
                              ref int ppui, 
                              [System.Runtime.InteropServices.In()]
                              ref int selMerchantId, 
                              [System.Runtime.InteropServices.In()]
                              ref int selTermId, 
                              [System.Runtime.InteropServices.In()]
                              [System.Runtime.InteropServices.Out()]
                              ref int lRetVal, 
                              [System.Runtime.InteropServices.In()]
                              [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                              ref string extra);
        
        // PreAuthorizationManual method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        void PreAuthorizationManual(
                                    [System.Runtime.InteropServices.In()]
                                    int reqProfile, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string posRef, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string operId, 
                                    [System.Runtime.InteropServices.In()]
                                    int amount, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string curr, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int ppui, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string cardNum, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string expDate, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int cvv, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int selMerchantId, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int selTermId, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.Out()]
                                    ref int lRetVal, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string extra);
        
        // PreAuthorizationAdjust method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        void PreAuthorizationAdjust(
                                    [System.Runtime.InteropServices.In()]
                                    int reqProfile, 
                                    [System.Runtime.InteropServices.In()]
                                    int preAuthId, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string posRef, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string operId, 
                                    [System.Runtime.InteropServices.In()]
                                    int amount, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string curr, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int ppui, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int selMerchantId, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int selTermId, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.Out()]
                                    ref int lRetVal, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string extra);
        
        // ClosePreAuthorization method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        void ClosePreAuthorization(
                                   [System.Runtime.InteropServices.In()]
                                   int reqProfile, 
                                   [System.Runtime.InteropServices.In()]
                                   int preAuthId, 
                                   [System.Runtime.InteropServices.In()]
                                   [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                   ref string posRef, 
                                   [System.Runtime.InteropServices.In()]
                                   [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                   ref string operId, 
                                   [System.Runtime.InteropServices.In()]
                                   ref int totAmount, 
                                   [System.Runtime.InteropServices.In()]
                                   ref int tip, 
                                   [System.Runtime.InteropServices.In()]
                                   [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                   ref string curr, 
                                   [System.Runtime.InteropServices.In()]
                                   ref int ppui, 
                                   [System.Runtime.InteropServices.In()]
                                   ref int selMerchantId, 
                                   [System.Runtime.InteropServices.In()]
                                   ref int selTermId, 
                                   [System.Runtime.InteropServices.In()]
                                   [System.Runtime.InteropServices.Out()]
                                   ref int lRetVal, 
                                   [System.Runtime.InteropServices.In()]
                                   [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                   ref string extra);
        
        // CloseAllPreAuthorizations method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        void CloseAllPreAuthorizations(
                                       [System.Runtime.InteropServices.In()]
                                       int reqProfile, 
                                       [System.Runtime.InteropServices.In()]
                                       ref int selMerchantId, 
                                       [System.Runtime.InteropServices.In()]
                                       ref int selTermId, 
                                       [System.Runtime.InteropServices.In()]
                                       [System.Runtime.InteropServices.Out()]
                                       ref int lRetVal, 
                                       [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                       ref string extra);
        
        // StartPreAuthorizationClient method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        void StartPreAuthorizationClient(
                                         [System.Runtime.InteropServices.In()]
                                         ref int selMerchantId, 
                                         [System.Runtime.InteropServices.In()]
                                         ref int selTermId, 
                                         [System.Runtime.InteropServices.In()]
                                         [System.Runtime.InteropServices.Out()]
                                         ref int lRetVal, 
                                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                         ref string extra);
        
        // GetPreAuthorization method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        void GetPreAuthorization(
                                 [System.Runtime.InteropServices.In()]
                                 int reqProfile, 
                                 [System.Runtime.InteropServices.In()]
                                 int preAuthId, 
                                 [System.Runtime.InteropServices.In()]
                                 ref int selMerchantId, 
                                 [System.Runtime.InteropServices.In()]
                                 ref int selTermId, 
                                 [System.Runtime.InteropServices.In()]
                                 [System.Runtime.InteropServices.Out()]
                                 ref int lRetVal, 
                                 [System.Runtime.InteropServices.In()]
                                 [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                 ref string extra);
        
        // DeletePreAuthorization method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        void DeletePreAuthorization(
                                    [System.Runtime.InteropServices.In()]
                                    int reqProfile, 
                                    [System.Runtime.InteropServices.In()]
                                    int preAuthId, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int selMerchantId, 
                                    [System.Runtime.InteropServices.In()]
                                    ref int selTermId, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.Out()]
                                    ref int lRetVal, 
                                    [System.Runtime.InteropServices.In()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    ref string extra);
    }
    
    /// <summary>
    /// A dual, dispatchable interface with the same 4160 flags and a single method at DispId 1 that
    /// takes two integers and a BSTR. Its parameters line up one for one with HandleEvent below.
    /// Unlike the request methods, eventDescr is passed by value rather than by ref, so the callee
    /// cannot hand a changed description back through it. The GUID is the interface identifier used
    /// when the runtime queries the COM object, so it must stay equal to the registered one or the
    /// cast fails.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4160)]
    [System.Runtime.InteropServices.GuidAttribute("D20C9C07-C8AB-4F24-B7D7-3D3D2636276B")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IPPPServerFireEvent {
        
        // FireEvent method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void FireEvent(
                       [System.Runtime.InteropServices.In()]
                       int eventId, 
                       [System.Runtime.InteropServices.In()]
                       int eventType, 
                       [System.Runtime.InteropServices.In()]
                       [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                       string eventDescr);
    }
    
    /// <summary>
    /// InterfaceType 2 is ComInterfaceType.InterfaceIsIDispatch, and TypeLibType 4096 is
    /// FDispatchable without FDual. Calls therefore go through IDispatch and are matched by DispId,
    /// not by vtable slot. That makes DispId 1 the value to keep stable on HandleEvent: renaming
    /// the method leaves binding intact, but changing the DispId breaks it. Its shape, one void
    /// method receiving an id, a type and a text description, fits a callback the COM side invokes
    /// on a managed receiver.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4096)]
    [System.Runtime.InteropServices.GuidAttribute("3B2ECB1F-7E53-44A1-8A8D-7F384B8CF110")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(2)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface _ICoPPPCOMServerEvents {
        
        // HandleEvent method
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void HandleEvent(
                         [System.Runtime.InteropServices.In()]
                         int eventId, 
                         [System.Runtime.InteropServices.In()]
                         int eventType, 
                         [System.Runtime.InteropServices.In()]
                         [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                         string eventDescr);
    }
    
    /// <summary>
    /// A managed delegate with the same three parameters and the same BSTR marshaling on eventDescr
    /// as HandleEvent, so a method written to this signature matches that callback's arguments one
    /// for one. ComVisible(false) keeps the delegate type out of any type library exported from
    /// this assembly, so COM clients never see it. If HandleEvent's parameters change, this
    /// delegate has to change with it or handlers stop matching.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _ICoPPPCOMServerEvents_HandleEventEventHandler(
        [System.Runtime.InteropServices.In()]
        int eventId, 
        [System.Runtime.InteropServices.In()]
        int eventType, 
        [System.Runtime.InteropServices.In()]
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string eventDescr);
}
