/*
 * Builds TreatmentRequest business objects from database rows. The DataSet overload maps every row
 * of the first table, and the row overload copies the columns and then calls
 * RetrieveInformationFromXML on the filled object. Unlike the remittance mappers, it reads no
 * parent or conversation GUIDs, no MessageBase64 and no HasAttachments, and it has no TBA step.
 */
namespace OPUS.BusinessLogic.Adapters
{
	using System;
	using System.Collections.Generic;
	using System.Data;

	using OPUS.BusinessLogic.Entities;
    using OPUS.BusinessLogic.Enums;

	internal class TreatmentRequestAdapter
	{
		#region To Business

		/// <summary>
		/// An empty first table gives an empty list, and rows keep their table order.
		/// </summary>
		internal List<TreatmentRequest> ToBusiness(DataSet ds) 
		{
			List<TreatmentRequest> result = new List<TreatmentRequest>();
			foreach (DataRow row in ds.Tables[0].Rows)
			{
				result.Add(this.ToBusiness(row));
			}
			return result;
		}

		/// <summary>
		/// MessageGUID, XmlMessage and MessageDate are cast directly, so a DBNull in any of them
		/// throws InvalidCastException.
		/// </summary>
		internal TreatmentRequest ToBusiness(DataRow row)
		{
			// Create Business Object
			TreatmentRequest businessObject = new TreatmentRequest();

			// Set mandatory 
			businessObject.MessageGUID = (Guid)row["MessageGUID"];
			businessObject.XmlMessage = (string)row["XmlMessage"];
			businessObject.MessageDate = (DateTime)row["MessageDate"];
			businessObject.MessageType = row["MessageType"].ToString().ParseEnum<ExternalMessageTypesEnum>();
			businessObject.MessageStatus = row["MessageStatus"].ToString().ParseEnum<MessageStatusEnum>();
			businessObject.MessageDirection = row["MessageDirection"].ToString().ParseEnum<MessageDirectionEnum>();
			// The request status is stored in the RemittanceStatus column and parsed with
			// RemittanceStatusEnum; DBNull leaves TreatmentRequestStatus at its default.
			if (row["RemittanceStatus"] != DBNull.Value) { businessObject.TreatmentRequestStatus = row["RemittanceStatus"].ToString().ParseEnum<RemittanceStatusEnum>(); }

			if (row["ErrorMessage"] != DBNull.Value) { businessObject.ErrorMessage = (string)row["ErrorMessage"]; }
			// IDs are kept only when they are above zero; non-numeric text makes int.Parse throw
			// FormatException.
			if (row["Record_ID"] != DBNull.Value && int.Parse(row["Record_ID"].ToString()) > 0) { businessObject.Record_ID = int.Parse(row["Record_ID"].ToString()); }
			if (row["Business_ID"] != DBNull.Value && int.Parse(row["Business_ID"].ToString()) > 0) { businessObject.Business_ID = int.Parse(row["Business_ID"].ToString()); }
			if (row["Customer_ID"] != DBNull.Value && int.Parse(row["Customer_ID"].ToString()) > 0) { businessObject.Customer_ID = int.Parse(row["Customer_ID"].ToString()); }
			if (row["Employee_ID"] != DBNull.Value && int.Parse(row["Employee_ID"].ToString()) > 0) { businessObject.Employee_ID = int.Parse(row["Employee_ID"].ToString()); }
			if (row["User_ID"] != DBNull.Value && int.Parse(row["User_ID"].ToString()) > 0) { businessObject.User_ID = int.Parse(row["User_ID"].ToString()); }
			if (row["Enterprise_ID"] != DBNull.Value && int.Parse(row["Enterprise_ID"].ToString()) > 0) { businessObject.Enterprise_ID = int.Parse(row["Enterprise_ID"].ToString()); }
			// Names and routing type are optional and are copied only when not DBNull.
			if (row["ReceiverName"] != DBNull.Value) { businessObject.ReceiverName = (string)row["ReceiverName"]; }
			if (row["ReceiverTopOrganization"] != DBNull.Value) { businessObject.ReceiverTopOrganization = (string)row["ReceiverTopOrganization"]; }
			if (row["SenderName"] != DBNull.Value) { businessObject.SenderName = (string)row["SenderName"]; }
			if (row["SenderTopOrganization"] != DBNull.Value) { businessObject.SenderTopOrganization = (string)row["SenderTopOrganization"]; }
			if (row["MessageRoutingType"] != DBNull.Value) { businessObject.MessageRoutingType = row["MessageRoutingType"].ToString().ParseEnum<MessageRoutingTypeEnum>(); }
			if (row["Enterprise_ID"] != DBNull.Value && int.Parse(row["Enterprise_ID"].ToString()) > 0) { businessObject.Enterprise_ID = int.Parse(row["Enterprise_ID"].ToString()); }
			// The XML step runs last, after every column has been copied onto the object.
			businessObject.RetrieveInformationFromXML();
			return businessObject;
		}
		#endregion
	}
}
