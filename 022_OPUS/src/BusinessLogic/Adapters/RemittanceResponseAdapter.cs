/*
 * Builds RemittanceResponse business objects from database rows, with the same column mapping, XML
 * step and TBA step as the remittance mapper apart from a few differences. The row overload maps
 * the columns, calls GetDataFromXML, applies the TBA name and provider rules, then calls
 * GetDataFromXML again before returning. The DataSet overload applies this to every row of the
 * first table. Columns such as Association, CCOnly and RemittanceResponseStatus are read without a
 * Columns.Contains probe, so every query feeding this adapter must include them.
 */
namespace OPUS.BusinessLogic.Adapters
{
	using System;
	using System.Collections.Generic;
	using System.Linq;

	using System.Data;

	using OPUS.BusinessLogic.Entities;
	using OPUS.BusinessLogic.Enums;
	using OPUS.BusinessLogic.Controllers;
    using OPUS.BusinessLogic.Helpers;

    internal class RemittanceResponseAdapter
	{
		#region To Business
		/// <summary>
		/// A DBNull in MessageGUID, XmlMessage or MessageDate makes its direct cast throw
		/// InvalidCastException.
		/// </summary>
		internal RemittanceResponse ToBusiness(DataRow row)
		{
			// Create Business Object
			RemittanceResponse businessObject = new RemittanceResponse();

			// Set mandatory 
			businessObject.MessageGUID = (System.Guid)row["MessageGUID"];
			if (row["RefToParentGUID"] != DBNull.Value) { businessObject.RefToParentGUID = (System.Guid)row["RefToParentGUID"]; }
			if (row["RefToConversationGUID"] != DBNull.Value) { businessObject.RefToConversationGUID = (System.Guid)row["RefToConversationGUID"]; }
			businessObject.XmlMessage = (string)row["XmlMessage"];
			businessObject.MessageDate = (System.DateTime)row["MessageDate"];
			businessObject.MessageType = row["MessageType"].ToString().ParseEnum<ExternalMessageTypesEnum>();
			businessObject.MessageStatus = row["MessageStatus"].ToString().ParseEnum<MessageStatusEnum>();
			businessObject.MessageDirection = row["MessageDirection"].ToString().ParseEnum<MessageDirectionEnum>();

			if (row["ErrorMessage"] != DBNull.Value) { businessObject.ErrorMessage = (string)row["ErrorMessage"]; }
			if (row["MessageBase64"] != DBNull.Value) { businessObject.MessageBase64 = (string)row["MessageBase64"]; }
			if (row["Record_ID"] != DBNull.Value && int.Parse(row["Record_ID"].ToString()) > 0) { businessObject.Record_ID = int.Parse(row["Record_ID"].ToString()); }
			// Unlike the other IDs, Enterprise_ID is copied whenever it is not DBNull, so 0 or a
			// negative value is kept.
			if (row["Enterprise_ID"] != DBNull.Value) { businessObject.Enterprise_ID = int.Parse(row["Enterprise_ID"].ToString()); }
			if (row["Business_ID"] != DBNull.Value && int.Parse(row["Business_ID"].ToString()) > 0) { businessObject.Business_ID = int.Parse(row["Business_ID"].ToString()); }
			if (row["Customer_ID"] != DBNull.Value && int.Parse(row["Customer_ID"].ToString()) > 0) { businessObject.Customer_ID = int.Parse(row["Customer_ID"].ToString()); }
			if (row["Employee_ID"] != DBNull.Value && int.Parse(row["Employee_ID"].ToString()) > 0) { businessObject.Employee_ID = int.Parse(row["Employee_ID"].ToString()); }
			if (row["User_ID"] != DBNull.Value && int.Parse(row["User_ID"].ToString()) > 0) { businessObject.User_ID = int.Parse(row["User_ID"].ToString()); }
			if (row["ReceiverName"] != DBNull.Value) { businessObject.ReceiverName = (string)row["ReceiverName"]; }
			if (row.Table.Columns.Contains("EmployeeNo"))
			{
				if (row["EmployeeNo"] != DBNull.Value)
				{
					businessObject.ReceiverEmployeeNo = (string)row["EmployeeNo"];
				}
			}
			if (row["ReceiverTopOrganization"] != DBNull.Value) { businessObject.ReceiverTopOrganization = (string)row["ReceiverTopOrganization"]; }
			if (row["SenderName"] != DBNull.Value) { businessObject.SenderName = (string)row["SenderName"]; }
			if (row["SenderTopOrganization"] != DBNull.Value) { businessObject.SenderTopOrganization = (string)row["SenderTopOrganization"]; }
			if (row["MessageRoutingType"] != DBNull.Value) { businessObject.MessageRoutingType = row["MessageRoutingType"].ToString().ParseEnum<MessageRoutingTypeEnum>(); }
			if (row["CCOnly"] != DBNull.Value) { businessObject.CCOnly = (bool)row["CCOnly"]; }
			// DBNull falls through to ORIGINAL because its text is empty; any other value, even an
			// empty string, is parsed.
			if (row["Association"] != DBNull.Value || !string.IsNullOrEmpty(row["Association"].ToString()))
			{
				businessObject.isCC = row["Association"].ToString().ParseEnum<MessageAssociationsEnum>();
			}
			else
			{
				businessObject.isCC = MessageAssociationsEnum.ORIGINAL;
			}
			// The status column is mandatory; a DBNull reaches ParseEnum as empty text.
			businessObject.Status = row["RemittanceResponseStatus"].ToString().ParseEnum<RemittanceResponseStatusEnum>();
			// A value of -1 marks a query without a ResponseCount column, as distinct from a real
			// count of 0.
			if (row.Table.Columns.Contains("ResponseCount"))
			{
				businessObject.ResponseCount = int.Parse(row["ResponseCount"].ToString());
			}
			else
			{
				businessObject.ResponseCount = -1;
			}
			if (row.Table.Columns.Contains("BookedForTreatment") && row["BookedForTreatment"] != DBNull.Value)
			{
				businessObject.BookedForTreatment = Convert.ToDateTime(row["BookedForTreatment"]);
			}
			else 
			{
				businessObject.BookedForTreatment = null;
			}
			// HasAttachments is set on RemittanceInfo ahead of the XML read below.
			if (row["HasAttachments"] != DBNull.Value)
			{
				businessObject.RemittanceInfo.HasAttachments = (bool)row["HasAttachments"];
			}

			businessObject.GetDataFromXML();
            //  Here we test if we are using TBA....
            if (TbaHelper.UseTba())
            {
                //  Check if it is defined a service provider for Remote
                if (businessObject.RemittanceInfo.IsService)
                {
                    //  then let's replace the name with the Department from XML
                    businessObject.SenderName = businessObject.RemittanceInfo.DepartmentName;
                }

				//  Check if it is defined a service provider
				if (businessObject.RemittanceInfo.ReceiverIsService)
				{
					// Here the receiver keeps the row's ReceiverName even when it is a service,
					// and only the provider is resolved. The provider is blank and flagged not OK
					// when no positive Employee_ID is set.
					if (businessObject.Employee_ID <= 0) 
					{
						//  No Receiver
						businessObject.AssignedProvider = "";
						businessObject.IsAssignedProviderOK = false;
					}
					else
					{
						// Runs one employee query per row; a null or empty result leaves the
						// provider fields unchanged.
						EmployeeController employeeController = new EmployeeController();
						var result = employeeController.GetEmployeeById(businessObject.Employee_ID);
						if (result != null && result.Tables[0].Rows.Count > 0)
						{
							businessObject.AssignedProvider = result.Tables[0].Rows[0]["DisplayedName"].ToString();
							businessObject.IsAssignedProviderOK = true;
						}
					}
				}
				else if (businessObject.Employee_ID > 0)
				{
					//  Check if it is defined a treating dentist
					businessObject.AssignedProvider = businessObject.ReceiverName;
					// A receiver that is not a service but has a positive Employee_ID uses the
					// row's ReceiverName as its provider name, not a name from the XML.
					businessObject.IsAssignedProviderOK = true;
				}
			}
			// Runs GetDataFromXML a second time, after the TBA step has set the names and the
			// provider.
			businessObject.GetDataFromXML();
			return businessObject;
		}
		#endregion
		#region To Business
		/// <summary>
		/// Only the first table is read, and an empty table gives an empty list.
		/// </summary>
		internal List<RemittanceResponse> ToBusiness(DataSet ds)
		{
			List<RemittanceResponse> result = new List<RemittanceResponse>();
			foreach (DataRow row in ds.Tables[0].Rows)
			{
				result.Add(this.ToBusiness(row));
			}
			return result;
		}
		#endregion
	}
}
