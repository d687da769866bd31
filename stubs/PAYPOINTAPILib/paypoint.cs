// Stand-in for the Verifone/Point paypoint.dll COM component (PAYPOINTAPILib.paypoint, Point Integration
// Module). No terminal is attached on this machine: open answers with the component's own error code
// 123 "Communication with payment terminal is lost", and every terminal call made without an open
// connection answers 119 "Protocol is not running" (or 107 for close). OnStatus/OnReturn are declared
// so that callers can register.
namespace PAYPOINTAPILib
{
    public delegate void _IpaypointEvents_OnStatusEventHandler(short statusType);
    public delegate void _IpaypointEvents_OnReturnEventHandler();

    public class paypoint
    {
        public const int ErrComPortNotInitialised = 107;
        public const int ErrProtocolNotRunning = 119;
        public const int ErrCommunicationLost = 123;

        private bool _open;
        private int _optConfig;
        private string _multiBaxNumber = "";

        public event _IpaypointEvents_OnStatusEventHandler OnStatus;
        public event _IpaypointEvents_OnReturnEventHandler OnReturn;

        public int accumulator { get; private set; }
        public int result { get; private set; }
        public int isInBankMode { get; private set; }
        public string display { get; private set; } = "";
        public string printNormal { get; private set; } = "";
        public string printSignature { get; private set; } = "";

        public int open(string ipAddress, int port, string appVersion, int comPort, int mode)
        {
            _open = false;
            return ErrCommunicationLost;
        }

        public int close()
        {
            if (!_open) return ErrComPortNotInitialised;
            _open = false;
            return 0;
        }

        public int setOptConfig(int optConfig)
        {
            _optConfig = optConfig;
            return 0;
        }

        public int setMultiBaxNumber(string baxNumber)
        {
            _multiBaxNumber = baxNumber ?? "";
            return 0;
        }

        public int startTestCom()
        {
            return _open ? 0 : ErrProtocolNotRunning;
        }

        public int startTransaction(short transType, int baseAmount, int tipAmount, short mode, int purchaseAmount, int cashBack)
        {
            return _open ? ErrCommunicationLost : ErrProtocolNotRunning;
        }

        public int startAdmin(int adminCode)
        {
            return _open ? ErrCommunicationLost : ErrProtocolNotRunning;
        }

        public int cancelRequest()
        {
            return _open ? 128 : ErrProtocolNotRunning;
        }
    }
}
