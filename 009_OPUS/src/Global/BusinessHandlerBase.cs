/*
 * Wraps a business actor as a Business, taken from a DataRow or fetched by ID from the main web
 * service, and loads that business's permissions so the license flags can be answered. Permission
 * loading reads Data.ActorID, so a constructor must set the actor or drActor before it calls
 * IniPermissions. A logo update goes to the web service first and changes the in-memory image only
 * when the service reports success.
 */
namespace OPUS.Global
{
	using System;
	using System.Data;
	using System.IO;
	using System.Drawing;

	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;

	public class BusinessHandlerBase : MainActorHandler
	{
		OPUSPermission _permission;

		public BusinessHandlerBase()
		{
			IniPermissions();
		}

		public BusinessHandlerBase(DataRow dr):base(dr)
		{
			_mainActor = new Business(dr);
			IniPermissions();
		}

		public BusinessHandlerBase(int actorID)
		{
			DataSet objDataSet = OpusGlobal.Instance().MainWebService.GetBusinessByID(actorID);
			// If the Business table is missing or has no rows, drActor and _mainActor stay null,
			// and permissions and RefreshData still run afterwards.
			if (objDataSet.Tables.Contains("Business") && objDataSet.Tables["Business"].Rows.Count > 0)
			{
				drActor = objDataSet.Tables["Business"].Rows[0];
				_mainActor = new Business(drActor);
			}
			IniPermissions();
			RefreshData();
		}

		public OPUS.Data.Main.Business Data
		{
			set { _mainActor = value; }
			get
			{
				if (_mainActor == null)
					_mainActor = new Business(drActor);
				return (OPUS.Data.Main.Business)_mainActor;
			}
		}

		public void UpdateLogoType(byte[] image)
		{
			OpusGlobal opusGlobal = OpusGlobal.Instance();
			// The in-memory logo is replaced only when the service call returns true, so a failed
			// update keeps the old image.
			if (opusGlobal.MainWebService.UpdateBusinessLogoType(Data.ActorID, 2, image))
			{
				MemoryStream byteStream = new MemoryStream(image);
				Data.LogoType = Image.FromStream(byteStream);	
			}
		}

		public int GetAndUpdateNextTVRNo()
		{
			return OpusGlobal.Instance().MainWebService.GetAndUpdateNextTVRNo(Data.ActorID);
		}

		/// <summary>
		/// Each license flag asks the loaded permission set for write access to one entity on every
		/// read, with nothing cached.
		/// </summary>
		public bool ArrivalRegisterLicense
		{
			get
			{
				return Permission.HasAccess(Entity.ArrivalRegisterClient, OPUS.Main.Permission.WRITE);
			}
		}

		public bool BellarenEconomyLicense
		{
			get
			{
				return Permission.HasAccess(Entity.BellarenEconomy, OPUS.Main.Permission.WRITE);
			}
		}

		public bool PayTerminalLicense
		{
			get
			{
				return Permission.HasAccess(Entity.PayByTerminal, OPUS.Main.Permission.WRITE);
			}
		}

		public bool E_PrescriptionLicense
		{
			get
			{
				return Permission.HasAccess(Entity.E_Prescription, OPUS.Main.Permission.WRITE);
			}
		}

		public OPUSPermission Permission
		{
			get 
			{ 
				if (_permission == null)
					_permission = new OPUSPermission();
				return _permission;
			}
			set { _permission = value; }
		}

		/// <summary>
		/// An existing permission object is reused, so one assigned through Permission is reloaded
		/// for this actor rather than replaced.
		/// </summary>
		public void IniPermissions()
		{
			if (_permission == null)
				_permission = new OPUSPermission();
				
			_permission.LoadBusinessPermission(Data.ActorID);
		}
	}
}
