// Stand-in for Vintasoft.Twain: device manager, devices and acquired images (a TWAIN host and scanner
// devices; not rebuilt). The manager opens the TWAIN data source manager named by TwainDllPath; this
// machine has no TWAIN source, so the opened manager lists no devices.
using System;
using System.Collections.Generic;
using System.IO;
using Vintasoft.Twain.ImageEncoders;

namespace Vintasoft.Twain
{
    public static class TwainGlobalSettings
    {
        internal static string User { get; private set; }
        internal static string Email { get; private set; }
        internal static string RegistrationCode { get; private set; }

        public static void Register(string user, string email, string registrationCode)
        {
            User = user;
            Email = email;
            RegistrationCode = registrationCode;
        }
    }

    public enum DuplexMode { None = -1, OnePass = 0, TwoPass = 1 }
    public enum TransferMode { Native = 0, File = 1, Memory = 2 }
    public enum PixelType { BW = 0, Gray = 1, RGB = 2 }

    public enum AcquireModalState
    {
        None,
        ImageAcquired,
        ScanCompleted,
        ScanCanceled,
        ScanFailed,
        UserInterfaceClosed
    }

    public class DeviceInfo
    {
        public DeviceInfo(string productName)
        {
            ProductName = productName;
        }

        public string ProductName { get; }
    }

    public class DocumentFeeder
    {
        public bool Enabled { get; set; }
        public DuplexMode DuplexMode { get; internal set; } = DuplexMode.None;
        public bool DuplexEnabled { get; set; }
    }

    public class AcquiredImage : IDisposable
    {
        private byte[] _data;

        public AcquiredImage(byte[] data)
        {
            _data = data;
        }

        public void Save(string filename, TwainImageEncoderSettings encoderSettings)
        {
            // The encoder settings are ignored and the raw bytes are appended to the file, where
            // the library encodes the image in the format the settings name.
            using var stream = new FileStream(filename, FileMode.Append, FileAccess.Write);
            stream.Write(_data, 0, _data.Length);
        }

        public void Dispose()
        {
            _data = Array.Empty<byte>();
        }
    }

    public class Device
    {
        public Device(DeviceInfo info)
        {
            Info = info;
        }

        public DeviceInfo Info { get; }
        public bool ShowUI { get; set; }
        public bool ModalUI { get; set; }
        public bool ShowIndicators { get; set; }
        public bool DisableAfterAcquire { get; set; }
        public bool HasFeeder { get; internal set; }
        public DocumentFeeder DocumentFeeder { get; } = new DocumentFeeder();
        public int XferCount { get; set; }
        public TransferMode TransferMode { get; set; }
        public PixelType PixelType { get; set; }
        public AcquiredImage AcquiredImage { get; private set; }
        public string ErrorString { get; private set; } = string.Empty;
        public bool IsOpened { get; private set; }

        public void Open()
        {
            IsOpened = true;
        }

        /// <summary>
        /// A source that gives no image ends the modal acquisition at once.
        /// </summary>
        public AcquireModalState AcquireModal()
        {
            if (!IsOpened)
            {
                ErrorString = "Device is not opened.";
                return AcquireModalState.ScanFailed;
            }

            // Once the device is opened, this stub acquires nothing and returns None at once,
            // where the library runs the scan and reports its states.
            return AcquireModalState.None;
        }

        public void Close()
        {
            IsOpened = false;
        }
    }

    public class DeviceCollection
    {
        private readonly List<Device> _devices = new List<Device>();

        /// <summary>
        /// No device is ever added, so Count is always 0.
        /// </summary>
        public int Count => _devices.Count;

        public Device this[int index] => _devices[index];
    }

    public class DeviceManager : IDisposable
    {
        public bool IsTwain2Compatible { get; set; }
        public string TwainDllPath { get; set; }
        public DeviceCollection Devices { get; } = new DeviceCollection();
        public bool IsOpened { get; private set; }

        public void Open()
        {
            // Open only checks that a named file exists; it does not load a data source manager.
            if (!string.IsNullOrEmpty(TwainDllPath) && !File.Exists(TwainDllPath))
            {
                throw new TwainException($"TWAIN data source manager not found: {TwainDllPath}");
            }

            IsOpened = true;
        }

        public void Close()
        {
            IsOpened = false;
        }

        public void Dispose()
        {
            Close();
        }
    }

    public class TwainException : Exception
    {
        public TwainException(string message) : base(message)
        {
        }
    }
}

namespace Vintasoft.Twain.ImageEncoders
{
    public abstract class TwainImageEncoderSettings
    {
    }

    public class TwainPdfEncoderSettings : TwainImageEncoderSettings
    {
        public bool PdfMultiPage { get; set; }
    }
}
