// The main window's logger (_logger, which its e-prescription and message-centre members write to) and the error
// observer that the Norwegian prescription module's polling (frmOPUS.PrescriptionModuleAndAutoRead.cs,
// EprescriptionNorwayStartPolling) subscribes; Polling hands it the exception a poll threw, on the
// polling thread, so it is logged, not shown.
using System;
using log4net;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private static readonly ILog _logger = LogManager.GetLogger(typeof(frmOPUS));

        private void EprescriptionErrorAction(object error)
        {
            _logger.Error("E-prescription polling failed", error as Exception);
        }
    }
}
