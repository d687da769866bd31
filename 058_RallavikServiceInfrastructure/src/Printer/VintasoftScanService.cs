/*
 * Lists TWAIN scanners and runs scans through Vintasoft.Twain, returning the result as PDF bytes.
 * ApplyLicenseKey must succeed first, because GetScanners and Scan call ValidateActivation, which
 * throws otherwise. Scan finds the named device and shows its own modal UI. It writes every
 * acquired page into a temporary PDF in the application storage folder, then reads that file and
 * deletes it. Failures are logged and rethrown as CoreException, and a failed scan removes the
 * temporary file.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Microsoft.Extensions.Hosting;
using Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.Printer;
using Rallavik.Service.i18n;
using Rallavik.Windows.Utilities;
using Serilog;
using Vintasoft.Twain;
using Vintasoft.Twain.ImageEncoders;
using CloudConnectApplication = Rallavik.Windows.Utilities.CloudConnectApplication;

namespace Rallavik.Service.Infrastructure.Printer;

public class VintasoftScanService : IScanService
{
	/// <summary>
	/// Becomes true after registration and stays true for this instance.
	/// </summary>
	private bool _isActivated;
	private IHostEnvironment _environment;

	/// <summary>
	/// The environment decides whether a bundled TWAIN DSM path is used, as seen in
	/// CreateDeviceManager.
	/// </summary>
	public VintasoftScanService(IHostEnvironment environment){
		_environment = environment;
	}
    
	public void ApplyLicenseKey(ScannerCredentials credentials)
	{
		if (_isActivated)
		{
			return;
		}

		if (string.IsNullOrEmpty(credentials.LicenseId) || string.IsNullOrEmpty(credentials.LicenseSecret))
		{
			throw new CoreException($"Missing license for scanning devices with TWAIN32.");
		}

		// Id and secret are decrypted with XorCrypt and passed to the library's global
		// registration.
		TwainGlobalSettings.Register("Example Systems Ltd", Security.XorCrypt.Decrypt(credentials.LicenseId, "XOR_KEY_PLACEHOLDER"),  Security.XorCrypt.Decrypt(credentials.LicenseSecret, "XOR_KEY_PLACEHOLDER"));
		_isActivated = true;
	}

	public ICollection<string> GetScanners()
	{
		ValidateActivation();
        
		var devices = new List<string>();
		try
		{
			using var deviceManager = CreateDeviceManager();
			deviceManager.Open();

			// With no devices this throws, and the catch below logs it and rethrows it with the
			// same message.
			if (deviceManager.Devices.Count == 0)
			{
				throw new CoreException(Scanners.No_Available_Devices);
			}

			for (var i = 0; i < deviceManager.Devices.Count; i++)
			{
				devices.Add(deviceManager.Devices[i].Info.ProductName);
			}

			deviceManager.Close();
		}
		catch (Exception exception)
		{
			Log.Error(exception.Message);
			throw new CoreException(exception.Message);
		}

		return devices;
	}

	public ScanFileResult Scan(string scannerName)
	{
		ValidateActivation();
        
		// The name has minute precision in UTC, in the form Scanned_yyyyMMdd_HHmm.pdf.
		var fileName = $"Scanned_{DateTime.UtcNow:yyyyMMdd_HHmm}.pdf";
		var tmpPath = Path.Combine(CloudConnectApplication.StorageFolderPath, fileName);
        
		try
		{
			using var deviceManager = CreateDeviceManager();
			deviceManager.Open();

			Device? device = null;
			for (var i = 0; i < deviceManager.Devices.Count; i++)
			{
				// The first device whose product name matches, ignoring case, is used.
				if (string.Equals(deviceManager.Devices[i].Info.ProductName, scannerName, StringComparison.OrdinalIgnoreCase))
				{
					device = deviceManager.Devices[i];
					break;
				}
			}

			if (device == null)
			{
				throw new CoreException(Scanners.Device_Not_Available);
			}

			device.ShowUI = true;
			device.ModalUI = true;
			device.ShowIndicators = false;
			device.DisableAfterAcquire = true; // close interface after acquiring image(s)

			device.Open();

			// With a feeder, all pages are transferred and duplex is turned on when the feeder
			// supports it. Without one, a single image is taken.
			if (device.HasFeeder)
			{
				device.DocumentFeeder.Enabled = true;
				device.XferCount = -1; // -1 means transfer all pages from device

				if (device.DocumentFeeder.DuplexMode != DuplexMode.None)
				{
					device.DocumentFeeder.DuplexEnabled = true;
				}
			}
			else
			{
				device.XferCount = 1;
			}

			device.TransferMode = TransferMode.Native;
			device.PixelType = PixelType.BW;

			// AcquireModal is called until it returns None. Each acquired image is saved into the
			// same file with multi-page PDF encoding and then disposed. Cancel and failure throw,
			// and the catch below handles them.
			AcquireModalState state = AcquireModalState.None;
			do
			{
				state = device.AcquireModal();

				switch (state)
				{
					case AcquireModalState.ImageAcquired:
                        
						TwainImageEncoderSettings encoderSettings = new TwainPdfEncoderSettings
						{
							PdfMultiPage = true
						};
                        
						device.AcquiredImage.Save(tmpPath, encoderSettings);
						device.AcquiredImage.Dispose();
						break;
					
					case AcquireModalState.ScanCompleted:
						Log.Information("Scan is completed.");
						break;
					
					case AcquireModalState.ScanCanceled:
						Log.Information("Scan is canceled.");
						throw new CoreException(Scanners.Scanning_Canceled);
					
					case AcquireModalState.ScanFailed:
						Log.Error($"Scan is failed: " + device.ErrorString);
						throw new CoreException(Scanners.Scanning_Failed);
					
					case AcquireModalState.UserInterfaceClosed:
						Log.Information("User interface is closed.");
						break;
				}

			} while (state != AcquireModalState.None);

			device.Close();
			deviceManager.Close();
		}
		catch (Exception e)
		{
			Log.Error($"Error: {e.Message}");
			// Removes a partly written file before rethrowing.
			DeleteFile(tmpPath);
			throw new CoreException(e.Message);
		}

		// Runs outside the try, so its CoreExceptions reach the caller as they are.
		return GetScannedFile(tmpPath, fileName);
	}

	/// <summary>
	/// A missing or empty file means Scanning_Failed. The file is deleted after reading, even when
	/// it is empty.
	/// </summary>
	private ScanFileResult GetScannedFile(string tmpPath, string fileName)
	{
		if (!File.Exists(tmpPath))
		{
			throw new CoreException(Scanners.Scanning_Failed);
		}

		var content = File.ReadAllBytes(tmpPath);
		DeleteFile(tmpPath);

		if (content.Length == 0)
		{
			throw new CoreException(Scanners.Scanning_Failed);
		}

		return new ScanFileResult
		{
			Content = content,
			FileName = fileName,
			FileType = "Pdf"
		};
	}    

	/// <summary>
	/// Logs and swallows delete errors, so cleanup never replaces the error being reported.
	/// </summary>
	private static void DeleteFile(string filePath)
	{
		try
		{
			if (File.Exists(filePath))
			{
				File.Delete(filePath);
			}
		}
		catch (Exception e)
		{
			Log.Error(e.Message);
		}
	}

	private DeviceManager CreateDeviceManager()
	{
		var deviceManager = new DeviceManager
		{
			IsTwain2Compatible = true
		};
		// Outside development, the DSM DLL is loaded from the installation folder. In development
		// the library default is used.
		if (!_environment.IsDevelopment())
		{
			deviceManager.TwainDllPath = Path.Combine(InstallationPath.Value, CloudConnectApplication.TwainDsmDllFileName);
		}

		return deviceManager;
	}

	private void ValidateActivation()
	{
		if (_isActivated)
		{
			return;
		}
        
		throw new CoreException("Vintasoft was not activated with the license key. Please first activate by calling the ApplyLicenseKey and then execute the print function");
	}
}
