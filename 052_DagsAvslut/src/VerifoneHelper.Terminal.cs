using System;
using DagsAvslut.Properties;
using PAYPOINTAPILib;

namespace DagsAvslut
{
    /// <summary>
    /// Opening and closing of the Verifone component for the reconciliation, the part of
    /// VerifoneHelper that PerformReconciliation and TreatOnReturn call (written after WrapperVerifone's
    /// OpenTerminal/CloseTerminal, with the address and mode from the program's settings).
    /// </summary>
    partial class VerifoneHelper
    {
        private bool OpenTerminal()
        {
            try
            {
                CloseTerminal();

                _terminal = new paypoint();
                _terminal.OnStatus += PointIntegrationModule_OnStatus;
                _terminal.OnReturn += PointIntegrationModule_OnReturn;

                if (!Settings.Default.VerifoneIsSimple)
                {
                    // Multi mode must be set through setOptConfig before open is called.
                    _terminal.setOptConfig(16);
                }

                int rc = _terminal.open(Settings.Default.VerifoneIPAddress, 0, "point_", 3, 1);
                if (rc != 0)
                {
                    DialogService.ShowError("paypoint.dll open failed. Error: " + GetErrorText(rc));
                    _terminal = null;
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                DialogService.ShowError(String.Format(Resources.ReconciliationMessage_Exception, "Verifone") + ex.Message);
                return false;
            }
        }

        private void CloseTerminal()
        {
            if (_terminal != null)
            {
                if (_terminal.isInBankMode != 0)
                {
                    _terminal.cancelRequest();
                }

                _terminal.close();
                _terminal = null;
            }
        }
    }
}
