/*
 * Records, for one clinic, an API permission type, whether it is granted, and a string.
 */
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
	public class ClinicApiPermission
	{
		public int ClinicId { get; set; }
		public ClinicAPIPermissionType PermissionType { get; set; }
		public bool IsGranted { get; set; }
		public string PermissionString { get; set; }
	}
}
