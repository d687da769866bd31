// Stands in for the BAXI terminal control (the COM control behind BAXILib; a device, not rebuilt), as far as its
// interop holds it: the control's events. No terminal is attached to this machine, so nothing is displayed, printed,
// received or reported, and no event is ever raised; handlers are kept as the control keeps its sinks. Compiled into
// Interop.BAXILib.
namespace BAXILib.Server
{
    public class BaxiCtrl : _IBaxiCtrlEvents_Event
    {
        public event _IBaxiCtrlEvents_OnDisplayTextEventHandler OnDisplayText;
        public event _IBaxiCtrlEvents_OnPrinterTextEventHandler OnPrinterText;
        public event _IBaxiCtrlEvents_OnLocalModeEventHandler OnLocalMode;
        public event _IBaxiCtrlEvents_OnStatusEventHandler OnStatus;
        public event _IBaxiCtrlEvents_OnErrorEventHandler OnError;
        public event _IBaxiCtrlEvents_OnSendDataReceivedEventHandler OnSendDataReceived;
        public event _IBaxiCtrlEvents_OnRcvB2BEventHandler OnRcvB2B;
    }
}
