/*
 * Runs code under another Windows account by logging that account on, impersonating its identity
 * and swapping the thread principal, then restoring both. Each successful StartImpersonate pushes
 * its token, its impersonation context and the previous principal on a stack. Each StopImpersonate
 * pops and undoes the latest entry, so nested impersonations must be stopped in the reverse order
 * of starting.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Security.Principal;
using System.Threading;

namespace OPUS.General {
  class WindowsImpersonation {
    private class WindowsImpersonationData {
      public int _impersonationAccountToken;
      public WindowsImpersonationContext _impersonationContext;
      public IPrincipal _oldImpersonationPrincipal;
    }
   
    /// <summary>
    /// Holds one entry per active impersonation; the top entry is the most recent.
    /// </summary>
    private Stack<WindowsImpersonationData> _impersonationDataStack;

    public WindowsImpersonation() {
      _impersonationDataStack = new Stack<WindowsImpersonationData>();
    }

    public bool StartImpersonate(string domainusername, string password) {
      string username = "";
      string domain = "";

      int splitindex = domainusername.IndexOf(@"\");
      if(splitindex != -1) {
        domain = domainusername.Substring(0, splitindex);
        username = domainusername.Substring(splitindex + 1);
      }

      return StartImpersonate(username, password, domain);
    }

    public bool StartImpersonate(string username, string password, string domain) {
      bool impersonatedOk = false;
      WindowsImpersonationData impersonationData = new WindowsImpersonationData();

      try {
        // LogonUser fills the token field by reference. A failed logon or an exception returns
        // false and pushes nothing.
        if(LogonWin32.LogonUser(username, password, domain, ref impersonationData._impersonationAccountToken, false)) {
          WindowsIdentity windowsIdentity = new WindowsIdentity((IntPtr)impersonationData._impersonationAccountToken);
          if(windowsIdentity.IsAuthenticated) {
            // The principal policy is set and the old principal is saved before it is replaced, so
            // StopImpersonate can put it back.
            AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal);
            impersonationData._oldImpersonationPrincipal = Thread.CurrentPrincipal;
            Thread.CurrentPrincipal = new WindowsPrincipal(windowsIdentity);
            impersonationData._impersonationContext = windowsIdentity.Impersonate();

            _impersonationDataStack.Push(impersonationData);

            impersonatedOk = true;
          }
        }
        else
          impersonatedOk = false;
      }
      catch(Exception e) {
        Trace.WriteLine("Exception: " + e.Message);
        impersonatedOk = false;
      }
      return impersonatedOk;
    }

    public void StopImpersonate() {
      try {
        // Calling this with nothing on the stack does nothing.
        if(_impersonationDataStack.Count == 0)
          return;

        WindowsImpersonationData impersonationData = _impersonationDataStack.Pop();

        if(impersonationData._impersonationAccountToken != 0) {
          if(impersonationData._impersonationContext != null) {
            impersonationData._impersonationContext.Undo();
            impersonationData._impersonationContext = null;
          }
          if(impersonationData._oldImpersonationPrincipal != null) {
            Thread.CurrentPrincipal = impersonationData._oldImpersonationPrincipal;
            impersonationData._oldImpersonationPrincipal = null;
          }
          // Logoff comes after the context is undone and the principal is restored. An exception
          // at any step is traced and swallowed, and the entry stays popped.
          LogonWin32.LogoffUser(ref impersonationData._impersonationAccountToken);
          impersonationData._impersonationAccountToken = 0;
        }
      }
      catch(Exception e) {
        Trace.WriteLine("Exception: " + e.Message);
      }
    }
  }
}
