// The main window's background timers, whose handlers (frmOPUS.TimersAndElderix.cs,
// frmOPUS.PrescriptionModuleAndAutoRead.cs) stop their timer, do their job and start it again. StartTimers (called when the
// window loads) starts them for a logged-in user: the auto reading of the Norwegian OCR files when setting 11000/25 is
// on, every "auto reading interval in hours" (11000/26, GetAutoReadingInterval); the general auto reading in Denmark
// and Sweden (its handler keeps it at one hour); the card check after a smart-card login (its handler keeps it at one
// minute, and logs out when the card is pulled out); and, for a user of the Norwegian prescription module, the check that
// closes it when the window stops answering (every minute, as the card check) and the count of its FM inbox on the
// notifications button (FMInboxUpdateTimerEventProcessor); and the economic export (EconomicTimerEventProcessor: the
// Credicare export of the businesses whose invoice export is scheduled, which CredicareAutoExport reads itself, every
// two hours). The first ticks come after a minute, as the
// handlers' own periods take over from there. The setting groups the handlers read: Categories. With the switch
// ElderixCommnandFromV8Allowed on, the window also watches the command file of the V8 program (Elderix) for its server
// and database (StartElderixCommandWatcher, when the window loads and after a new login).
using System;
using OPUS.Global;

namespace OPUS.Main
{
    /// <summary>Setting groups of 070's seeded settings that the main window reads by name.</summary>
    public enum Categories
    {
        GeneralSetup = 1000,
        ReaderOpusMail = 11000,
        // The group 070 seeds "Update accounts to Bellaren in Sweden and Norway" in (1000/15, per business), which
        // UpdateAccountsToBellaren reads under this name.
        Economic = 1000
    }

    /// <summary>Codes in Categories.Economic (070: 1000/15 "Update accounts to Bellaren in Sweden and Norway", True until done).</summary>
    public enum EconomicSetup
    {
        EkonomiWasSetup = 15
    }

    /// <summary>Codes in Categories.ReaderOpusMail (070: "Enable auto reading OCR files in the background", "Auto reading interval in hours").</summary>
    public enum ReaderOpusMail
    {
        AutoReadInBackground = 25,
        AutoReadTimerIntervalIn10H = 26
    }

    /// <summary>Codes in Categories.GeneralSetup (070: 1000/13 "Disable customer change in Elderix", which OpusGlobal reads).</summary>
    public enum GeneralSetup
    {
        EnableChangePatientInJournalAccounts = 13
    }

    public sealed partial class frmOPUS
    {
        private System.Timers.Timer _autoReadTimer;
        private System.Timers.Timer _belsavelAutoReadTimer;
        private System.Timers.Timer _checkSmartCardTimer;
        private System.Timers.Timer _lockCheckTimer;
        private System.Timers.Timer _fmInboxUpdateTimer;
        private System.Timers.Timer _economicExportImportTimer;
        private System.IO.FileSystemWatcher _elderixCommandWatcher;

        private void StartTimers()
        {
            if (_objGlobal.ActiveUser == null || _objGlobal.ActiveUser.UserID == 0)
                return;
            const int firstTick = 1000 * 60;
            OpusSetting opusSetting = new OpusSetting(false);
            OpusCountry country = _objGlobal.App.Country;
            object autoRead = opusSetting.GetSetting((int)Categories.ReaderOpusMail, (byte)ReaderOpusMail.AutoReadInBackground);
            if (country == OpusCountry.Norway && autoRead is bool && (bool)autoRead && GetAutoReadingInterval(opusSetting) > 0)
                _autoReadTimer = StartTimer(GetAutoReadingInterval(opusSetting), AutoReadTimerEventProcessor);
            if (country == OpusCountry.Denmark || country == OpusCountry.Sweden)
                _belsavelAutoReadTimer = StartTimer(firstTick, BelsavelAutoReadTimerEventProcessor);
            if (!string.IsNullOrWhiteSpace(OPUS.UI.Main.frmLogin.LastPKIUsername))
                _checkSmartCardTimer = StartTimer(firstTick, SmartCardTimerEventProcessor);
            if (_objGlobal.ActiveUser.IsFMUser)
                _lockCheckTimer = StartTimer(firstTick, LockCheckTimerEventProcessor);
            if (_objGlobal.ActiveUser.IsFMUser)
                _fmInboxUpdateTimer = StartTimer(firstTick, FMInboxUpdateTimerEventProcessor);
            _economicExportImportTimer = StartTimer(firstTick, EconomicTimerEventProcessor);
            StartUserInactivityCheck();
        }

        private System.Timers.Timer StartTimer(int interval, EventHandler handler)
        {
            System.Timers.Timer timer = new System.Timers.Timer(interval);
            timer.Elapsed += (sender, e) => handler(sender, e);
            timer.Start();
            return timer;
        }

        /// <summary>
        /// Watches the command file that the V8 program writes for this session's server and database (032's
        /// ElderixBridge: named by GetCommandFilename, written by SaveCommandFile): when it is written, ReadCommandFile
        /// reads and removes it and its command goes to ElderixExecuteCommand, on the window's thread. Started again
        /// after a new login (Logout), it follows the new session's file; the old watcher is disposed.
        /// </summary>
        private void StartElderixCommandWatcher()
        {
            if (!ElderixCommnandFromV8Allowed)
                return;
            if (_elderixCommandWatcher != null)
                _elderixCommandWatcher.Dispose();
            string tempFolder, fullPath;
            _elderixFilename = new OPUS.UI.Main.ElderixBridge().GetCommandFilename(_objGlobal.LoginInfo.ServerInstanceName, _objGlobal.LoginInfo.DatabaseName, out tempFolder, out fullPath);
            _elderixCommandWatcher = new System.IO.FileSystemWatcher(tempFolder, _elderixFilename) { SynchronizingObject = this };
            _elderixCommandWatcher.Created += ElderixCommandFileWritten;
            _elderixCommandWatcher.Changed += ElderixCommandFileWritten;
            _elderixCommandWatcher.EnableRaisingEvents = true;
        }

        private void ElderixCommandFileWritten(object sender, System.IO.FileSystemEventArgs e)
        {
            // One save raises both events: the first takes the command in and removes the file.
            if (System.IO.File.Exists(e.FullPath))
                ElderixExecuteCommand(new OPUS.UI.Main.ElderixBridge().ReadCommandFile(e.FullPath));
        }

        /// <summary>Stops the timers when the window closes (called from its FormClosed).</summary>
        private void StopTimers(object sender, EventArgs e)
        {
            foreach (System.Timers.Timer timer in new[] { _autoReadTimer, _belsavelAutoReadTimer, _checkSmartCardTimer, _lockCheckTimer, _fmInboxUpdateTimer, _economicExportImportTimer })
            {
                if (timer != null)
                    timer.Dispose();
            }
            if (_elderixCommandWatcher != null)
                _elderixCommandWatcher.Dispose();
        }
    }
}
