/*
 * Captures the operating system of the machine running this code as an OperatingSystemRequest for
 * the readiness snapshot. By default it runs a WMI query against Win32_OperatingSystem and maps
 * the first object returned. It adds the machine name and 64-bit flag from System.Environment. A
 * delegate given to the constructor can replace that reader. BuildPayload returns null when the
 * reader yields nothing and otherwise stamps the environment id onto the request.
 */
using System;
using System.Management;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// The operating-system block of the readiness snapshot, tagged
    /// <c>Kind == "OperatingSystem"</c>.
    /// </summary>
    public class OperatingSystemSnapshotSource : ISnapshotSource
    {
        private const string OperatingSystemQuery = "SELECT Caption, Version, BuildNumber, ProductType FROM Win32_OperatingSystem";

        private readonly Func<OperatingSystemRequest> _readOperatingSystem;

        /// <summary>
        /// Passing null, the default, selects the live WMI reader. A supplied delegate replaces it
        /// entirely.
        /// </summary>
        public OperatingSystemSnapshotSource(Func<OperatingSystemRequest> readOperatingSystem = null)
        {
            _readOperatingSystem = readOperatingSystem ?? ReadOperatingSystem;
        }

        public string Kind
        {
            get { return "OperatingSystem"; }
        }

        /// <summary>
        /// Operating-system rows are partitioned by the capturing machine.
        /// </summary>
        public int? ComputerPartition
        {
            get { return OpusInformation.ActiveComputer_ComputerID; }
        }

        public SnapshotEnvelope BuildPayload(string environmentId)
        {
            // Null here means WMI gave no usable object, so this snapshot carries no
            // operating-system block.
            OperatingSystemRequest payload = _readOperatingSystem();
            if (payload == null)
            {
                return null;
            }
            payload.OpusEnvironmentId = environmentId;
            return payload;
        }

        /// <summary>
        /// Reads <c>Win32_OperatingSystem</c>; null when WMI is not available.
        /// </summary>
        private static OperatingSystemRequest ReadOperatingSystem()
        {
            // Any exception from WMI, including from the property reads, is swallowed and leads to
            // null.
            try
            {
                // The using blocks dispose the searcher and the result collection even when the
                // loop returns early.
                using (var searcher = new ManagementObjectSearcher(OperatingSystemQuery))
                using (var results = searcher.Get())
                {
                    // Only the first object is used because the return inside the loop exits on
                    // it. An empty collection falls through to null.
                    foreach (ManagementObject mo in results)
                    {
                        using (mo)
                        {
                            return new OperatingSystemRequest
                            {
                                MachineName = System.Environment.MachineName,
                                Name = Trim(GetStr(mo, "Caption")),
                                Version = Trim(GetStr(mo, "Version")),
                                BuildNumber = Trim(GetStr(mo, "BuildNumber")),
                                Is64BitOperatingSystem = System.Environment.Is64BitOperatingSystem,
                                ProductType = GetInt(mo, "ProductType")
                            };
                        }
                    }
                }
            }
            catch
            {
                // WMI unavailable (no permission, stripped-down host) - no row for the OS source.
            }
            return null;
        }

        private static string GetStr(ManagementObject source, string property)
        {
            object value = source[property];
            return value == null ? null : value.ToString();
        }

        private static int? GetInt(ManagementObject source, string property)
        {
            object value = source[property];
            // Convert.ToInt32 accepts whichever boxed numeric type WMI returns for the property. A
            // missing value stays null instead of becoming 0.
            return value == null ? null : Convert.ToInt32(value);
        }

        /// <summary>Trims captured strings.</summary>
        private static string Trim(string value)
        {
            // Null passes through as null, so an absent property stays absent instead of throwing.
            return value == null ? null : value.Trim();
        }
    }
}
