/*
 * Describes the request posted to "/User/SmartCardLoginValidate" and the response it returns. The
 * Request constructor takes a login event id and builds the smart_card_login_validate block with
 * get_organizations preset to "0". smart_card_response_data stays unset unless the caller assigns
 * it after construction. The response is read as one validate block holding the card holder's
 * info, a list of organization elements, and admin and driver fields kept as raw strings.
 */
using System.Collections.Generic;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
	public class ValidateLogin : BaseHandler<ValidateLogin.Request, ValidateLogin.Response>
	{
		#region DTO

		[SerializeAs(Name = "request")]
		public class Request
		{
			public Request(string loginEventId)
			{
				// SmartCardResponseData is not set in this initializer, so it stays null until a
				// caller assigns it.
				SmartCardLoginValidate = new RequestData
				{
					LoginEventId = loginEventId,
					GetOrganizations = "0",
				};
			}

			[SerializeAs(Name = "smart_card_login_validate")]
			public RequestData SmartCardLoginValidate { get; set; }
		}

		[SerializeAs(Name = "smart_card_login_validate")]
		public class RequestData
		{
			[SerializeAs(Name = "login_event_id")]
			public string LoginEventId { get; set; }

			[SerializeAs(Name = "smart_card_response_data")]
			public string SmartCardResponseData { get; set; }

			[SerializeAs(Name = "get_organizations")]
			public string GetOrganizations { get; set; }
		}

		#region Response

		[DeserializeAs(Name = "response")]
		public class Response
		{
			/// <summary>
			/// The block is a single object, not a list.
			/// </summary>
			[DeserializeAs(Name = "smart_card_login_validate")]
			public ResponseData SmartCardLoginValidate { get; set; } //not a list
		}

		[DeserializeAs(Name = "smart_card_login_validate")]
		public class ResponseData
		{
			[DeserializeAs(Name = "user_info")]
			public SmartCardInfo UserInfo { get; set; }

			/// <summary>
			/// The list is filled from the organization elements, each mapped to one
			/// OrganizationUnitB.
			/// </summary>
			[DeserializeAs(Name = "organizations")]
			public List<OrganizationUnitB> Organizations { get; set; }

			/// <summary>
			/// Both admin fields are kept as unparsed strings, so callers interpret their values
			/// themselves.
			/// </summary>
			[DeserializeAs(Name = "organization_groups_as_admin")]
			public string OrganizationGroupsAsAdmin { get; set; }

			[DeserializeAs(Name = "system_admin_allowed")]
			public string SystemAdminAllowed { get; set; }

			[DeserializeAs(Name = "smart_card_driver_info")]
			public string SmartCardDriverInfo { get; set; }
		}

		public class SmartCardInfo
		{
			[DeserializeAs(Name = "registration_number")]
			public string RegistrationNumber { get; set; }

			[DeserializeAs(Name = "first_name")]
			public string FirstName { get; set; }

			[DeserializeAs(Name = "last_name")]
			public string LastName { get; set; }

			[DeserializeAs(Name = "card_begin_date")]
			//An ISO 8601 date (YYYY-MM-DD) for start of validity of card. (Useful info)
			public string CardBeginDate { get; set; }

			[DeserializeAs(Name = "card_end_date")]
			//An ISO 8601 date (YYYY-MM-DD) for end of validity of card. (Useful info)
			public string CardEndDate { get; set; }
		}

		#endregion //Response

		/// <summary>
		/// Holds one organization entry. Every field is a string, including Type, whose possible
		/// values are listed at that property.
		/// </summary>
		[DeserializeAs(Name = "organization")]
		public class OrganizationUnitB
		{
			[DeserializeAs(Name = "id")]
			public string Id { get; set; } //An unique identifier given to a healthcare organization by the authorities.

			[DeserializeAs(Name = "type")]
			//The type of organization given to a healthcare organization.
			//company, municipal_department_of_health, municipal_department_of_health_and_social_services, 
			//municipal_department_of_health_and_specialized_medical_care, municipal_enterprise, other_public_service_producer - Toiminimi, polikliniikka,
			//public_enterprise, organization_division, single_practitioner, member_of_myels, private_private_service_producer, private_social_service_producer,
			//outsourced_service_producer, occupational_healthcare_provider
			public string Type { get; set; }

			[DeserializeAs(Name = "name")]
			public string Name { get; set; }

			[DeserializeAs(Name = "phone_number")]
			public string PhoneNumber { get; set; }

			[DeserializeAs(Name = "phone_number_type")]
			public string PhoneNumberType { get; set; }

			/// <summary>
			/// Address is a single string here, unlike the structured Address used in OpenPatient.
			/// </summary>
			[DeserializeAs(Name = "address")]
			public string Address { get; set; }
		}

		#endregion //DTO

		/// <summary>
		/// The base constructor receives the resource path this command is posted to.
		/// </summary>
		public ValidateLogin() : base("/User/SmartCardLoginValidate") { }
	}
}
