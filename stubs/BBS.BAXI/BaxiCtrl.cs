// Stand-in for Nets BBS.BAXI.BaxiCtrl (the BAXI payment-terminal control). No terminal is attached on this
// machine: Open and every terminal method report a method rejection (return 0, MethodRejectCode/Info set),
// as the real control does when no terminal answers. Events are declared so that callers can register.
using System;

namespace BBS.BAXI
{
    public class BaxiCtrl : IDisposable
    {
        public const int RejectNoTerminal = 9999;

        public event EventHandler<DisplayTextEventArgs> OnDisplayText;
        public event EventHandler<PrintTextEventArgs> OnPrintText;
        public event EventHandler<LocalModeEventArgs> OnLocalMode;
        public event EventHandler<TerminalReadyEventArgs> OnTerminalReady;
        public event EventHandler<BaxiErrorEventArgs> OnError;
        public event EventHandler<StdRspReceivedArgs> OnStdRsp;
        public event EventHandler<TLDReceivedArgs> OnTLDReceived;

        public int MethodRejectCode { get; private set; }
        public string MethodRejectInfo { get; private set; } = string.Empty;
        public string TerminalID { get; set; } = string.Empty;
        public bool IsOpen { get; private set; }

        public int Open()
        {
            return Reject("Open");
        }

        public int Close()
        {
            IsOpen = false;
            return 1;
        }

        public int TransferAmount(TransferAmountArgs args)
        {
            return Reject("TransferAmount");
        }

        public int TransferCardData(TransferCardDataArgs args)
        {
            return Reject("TransferCardData");
        }

        public int Administration(AdministrationArgs args)
        {
            return Reject("Administration");
        }

        private int Reject(string method)
        {
            MethodRejectCode = RejectNoTerminal;
            MethodRejectInfo = method + ": no BAXI terminal is connected (terminal stand-in)";
            return 0;
        }

        public void Dispose()
        {
            Close();
        }
    }

    public class TransferAmountArgs
    {
        public string OperID { get; set; }
        public int Type1 { get; set; }
        public int Type2 { get; set; }
        public int Type3 { get; set; }
        public int Amount1 { get; set; }
        public int Amount2 { get; set; }
        public int Amount3 { get; set; }
    }

    public class TransferCardDataArgs
    {
        public string TrackData { get; set; }
        public int TrackType { get; set; }
    }

    public class AdministrationArgs
    {
        public AdministrationArgs(int adminCode, string operID)
        {
            AdmCode = adminCode;
            OperID = operID;
        }

        public int AdmCode { get; set; }
        public string OperID { get; set; }
    }

    public class DisplayTextEventArgs : EventArgs
    {
        public string DisplayText { get; set; }
        public int DisplaytextID { get; set; }
    }

    public class PrintTextEventArgs : EventArgs
    {
        public string PrintText { get; set; }
    }

    public class LocalModeEventArgs : EventArgs
    {
        public int Result { get; set; }
        public string TruncatedPan { get; set; }
        public string RejectionReason { get; set; }
    }

    public class TerminalReadyEventArgs : EventArgs
    {
    }

    public class BaxiErrorEventArgs : EventArgs
    {
        public int ErrorCode { get; set; }
        public string ErrorString { get; set; }
    }

    public class StdRspReceivedArgs : EventArgs
    {
        public string Response { get; set; }
    }

    public class TLDReceivedArgs : EventArgs
    {
        public object TldData { get; set; }
    }
}
