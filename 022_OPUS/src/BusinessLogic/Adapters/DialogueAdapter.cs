/*
 * Turns one database row for a dialogue message into a Dialogue business object. Mandatory columns
 * are cast straight from the row, optional ones are copied only when they are not DBNull, and enum
 * columns are read as text and passed to the ParseEnum extension. Every column read here must
 * exist in the row's table, since none is probed with Columns.Contains.
 */
namespace OPUS.BusinessLogic.Adapters
{
	using System;

	using System.Data;

	using OPUS.BusinessLogic.Entities;

	using OPUS.BusinessLogic.Enums;
    using OPUS.BusinessLogic.DA.EF;

    public class DialogueAdapter
	{
		#region To Business
		/// <summary>
		/// Fills a new Dialogue from the row. A DBNull in a directly cast column such as
		/// MessageGUID, XmlMessage or MessageDate makes the cast throw InvalidCastException.
		/// </summary>
		internal Dialogue ToBusiness(DataRow row)
		{
			// Create Business Object
            Dialogue businessObject = new Dialogue();

			// Set mandatory 
			businessObject.MessageGUID = (System.Guid)row["MessageGUID"];
			if (row["RefToParentGUID"] != DBNull.Value) { businessObject.RefToParentGUID = (System.Guid)row["RefToParentGUID"]; }
			if (row["RefToConversationGUID"] != DBNull.Value) { businessObject.RefToConversationGUID = (System.Guid)row["RefToConversationGUID"]; }
			businessObject.XmlMessage = (string)row["XmlMessage"];
			businessObject.MessageDate = (System.DateTime)row["MessageDate"];
			// Enum columns are read through ToString, so the stored value may be text or a number.
			// MessageType, MessageStatus and MessageDirection are parsed even when DBNull, which
			// gives an empty string.
			businessObject.MessageType = row["MessageType"].ToString().ParseEnum<ExternalMessageTypesEnum>();
			businessObject.MessageStatus = row["MessageStatus"].ToString().ParseEnum<MessageStatusEnum>();
			businessObject.MessageDirection = row["MessageDirection"].ToString().ParseEnum<MessageDirectionEnum>();

            if (row["ErrorMessage"] != DBNull.Value) { businessObject.ErrorMessage = (string)row["ErrorMessage"]; }
            if (row["MessageBase64"] != DBNull.Value) { businessObject.MessageBase64 = (string)row["MessageBase64"]; }
            // Each ID is parsed from its text form and kept only when it is above zero, so a
            // stored 0 or -1 leaves the property at its default. Non-numeric text makes int.Parse
            // throw FormatException.
            if (row["Record_ID"] != DBNull.Value && int.Parse(row["Record_ID"].ToString()) > 0) { businessObject.Record_ID = int.Parse(row["Record_ID"].ToString()); }
			if (row["Business_ID"] != DBNull.Value && int.Parse(row["Business_ID"].ToString()) > 0) { businessObject.Business_ID = int.Parse(row["Business_ID"].ToString()); }
			if (row["Customer_ID"] != DBNull.Value && int.Parse(row["Customer_ID"].ToString()) > 0) { businessObject.Customer_ID = int.Parse(row["Customer_ID"].ToString()); }
			if (row["Employee_ID"] != DBNull.Value && int.Parse(row["Employee_ID"].ToString()) > 0) { businessObject.Employee_ID = int.Parse(row["Employee_ID"].ToString()); }
			if (row["User_ID"] != DBNull.Value && int.Parse(row["User_ID"].ToString()) > 0) { businessObject.User_ID = int.Parse(row["User_ID"].ToString()); }
			if (row["ReceiverName"] != DBNull.Value) { businessObject.ReceiverName = (string)row["ReceiverName"]; }
			if (row["ReceiverTopOrganization"] != DBNull.Value) { businessObject.ReceiverTopOrganization = (string)row["ReceiverTopOrganization"]; }
			if (row["SenderName"] != DBNull.Value) { businessObject.SenderName = (string)row["SenderName"]; }
			if (row["SenderTopOrganization"] != DBNull.Value) { businessObject.SenderTopOrganization = (string)row["SenderTopOrganization"]; }
			if (row["MessageRoutingType"] != DBNull.Value) { businessObject.MessageRoutingType = row["MessageRoutingType"].ToString().ParseEnum<MessageRoutingTypeEnum>(); }
			// A DBNull value fails both tests, because DBNull's text is empty, and falls through
			// to ORIGINAL. Any other value, even an empty string, is parsed.
			if (row["Association"] != DBNull.Value || !string.IsNullOrEmpty(row["Association"].ToString()))
			{
				businessObject.isCC = row["Association"].ToString().ParseEnum<MessageAssociationsEnum>();
			}
			else
			{
				businessObject.isCC = MessageAssociationsEnum.ORIGINAL;
			}
			businessObject.DialogueStatus = row["DialogueStatus"].ToString().ParseEnum<DialogueStatusEnum>();
            if (row["HasAttachments"] != DBNull.Value) { businessObject.HasAttachments = (bool)row["HasAttachments"]; }

			return businessObject;
		}
		#endregion
	}
}
