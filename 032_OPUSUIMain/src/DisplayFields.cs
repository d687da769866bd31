using System;

namespace OPUS.UI.Main
{
    /// <remarks>
    /// This is a flags enum, and can be treated as an integer bitvise. As such a
    /// power of two for each value is needed.
    /// </remarks>
    [Flags]
    public enum DisplayFields
    {
        URL = 1,
        UserName = 2,
        Password = 4,
        Certificate = 8,
        Activated = 16,
        ReportDeflection = 32,
        ReportPatients = 64,
        ReportRisk = 128,
        QuavoRo = 256,
        TestMode = 512,
        ExternalSourceId = 1024,
        ProxyAddress = 2048,
        ExternalOrderId = 4096,
        BellarenControls = 8192,
        URL2 = 16384,
        MerchantId = 32768
    }
}
