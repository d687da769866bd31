/*
 * Builds Remittance business objects from database rows and enriches them with details from the
 * message XML and, when TBA is on, with sender, receiver and provider names. The DataSet overload
 * walks the first table and hands each row to the row overload. That overload maps the columns
 * first, then calls GetRemittanceInfoFromXml, then runs the TBA step, which reads RemittanceInfo.
 * Some columns are optional and probed with Columns.Contains, so the same mapper serves queries
 * that include counts or booking data and queries that do not. Resolving a service receiver's
 * provider queries EmployeeController once per row.
 */
namespace OPUS.BusinessLogic.Adapters
{
	using System;
	using System.Collections.Generic;
	using System.Linq;
	using System.Data;

	using OPUS.BusinessLogic.Enums;
	using OPUS.BusinessLogic.Entities;
	using OPUS.BusinessLogic.Controllers;
    using OPUS.BusinessLogic.Helpers;

    internal class RemittanceAdapter
	{
		#region To Business

		/// <summary>
		/// Only Tables[0] is read, in row order. An empty table gives an empty list, and a DataSet
		/// with no tables makes the indexer throw.
		/// </summary>
		internal List<Remittance> ToBusiness(DataSet ds)
		{
			List<Remittance> result = new List<Remittance>();
			foreach (DataRow row in ds.Tables[0].Rows)
			{
				result.Add(this.ToBusiness(row));
			}
			return result;
		}

		/// <summary>
		/// Mandatory columns are cast directly, so a DBNull in MessageGUID, XmlMessage or
		/// MessageDate throws InvalidCastException; enum columns are parsed from their text.
		/// </summary>
		internal Remittance ToBusiness(DataRow row)
		{
			// Create Business Object
			Remittance businessObject = new Remittance();

			// Set mandatory 
			businessObject.MessageGUID = (System.Guid)row["MessageGUID"];
			if (row["RefToParentGUID"] != DBNull.Value) { businessObject.RefToParentGUID = (System.Guid)row["RefToParentGUID"]; }
			if (row["RefToConversationGUID"] != DBNull.Value) { businessObject.RefToConversationGUID = (System.Guid)row["RefToConversationGUID"]; }
			businessObject.XmlMessage = (string)row["XmlMessage"];
			if (row["ExternalMessageId"] != DBNull.Value) { businessObject.ExternalMessageId = (string)row["ExternalMessageId"]; }
			businessObject.MessageDate = (System.DateTime)row["MessageDate"];
			businessObject.MessageType = row["MessageType"].ToString().ParseEnum<ExternalMessageTypesEnum>();
			businessObject.MessageStatus = row["MessageStatus"].ToString().ParseEnum<MessageStatusEnum>();
			businessObject.MessageDirection = row["MessageDirection"].ToString().ParseEnum<MessageDirectionEnum>();

			if (row["ErrorMessage"] != DBNull.Value) { businessObject.ErrorMessage = (string)row["ErrorMessage"]; }
			if (row["RemittanceStatus"] != DBNull.Value) { businessObject.RemittanceStatus = row["RemittanceStatus"].ToString().ParseEnum<RemittanceStatusEnum>(); }
            if (row["RemittanceDeadline"] != DBNull.Value) { businessObject.RemittanceDeadline = (DateTime)row["RemittanceDeadline"]; }
            if (row["MessageBase64"] != DBNull.Value) { businessObject.MessageBase64 = (string)row["MessageBase64"]; }
			// IDs are kept only when above zero, so a stored 0 leaves the property at its default.
			// Non-numeric text makes int.Parse throw.
			if (row["Record_ID"] != DBNull.Value && int.Parse(row["Record_ID"].ToString()) > 0) { businessObject.Record_ID = int.Parse(row["Record_ID"].ToString()); }
			// ResponseCount is -1 when the query has no such column, which keeps a missing column
			// apart from a counted zero. A column that is present but DBNull gives empty text, and
			// int.Parse throws.
			if (row.Table.Columns.Contains("ResponseCount"))
			{
				businessObject.ResponseCount = int.Parse(row["ResponseCount"].ToString());
			}
			else
			{
				businessObject.ResponseCount = -1;
			}
			// BookedForTreatment becomes null both when the column is absent and when it holds
			// DBNull.
			if (row.Table.Columns.Contains("BookedForTreatment") && row["BookedForTreatment"] != DBNull.Value)
			{
				businessObject.BookedForTreatment = Convert.ToDateTime(row["BookedForTreatment"]);
			}
			else 
			{
				businessObject.BookedForTreatment = null;
			}
			if (row["Business_ID"] != DBNull.Value && int.Parse(row["Business_ID"].ToString()) > 0) { businessObject.Business_ID = int.Parse(row["Business_ID"].ToString()); }
			if (row["Customer_ID"] != DBNull.Value && int.Parse(row["Customer_ID"].ToString()) > 0) { businessObject.Customer_ID = int.Parse(row["Customer_ID"].ToString()); }
			if (row["Employee_ID"] != DBNull.Value && int.Parse(row["Employee_ID"].ToString()) > 0) { businessObject.Employee_ID = int.Parse(row["Employee_ID"].ToString()); }
			if (row["User_ID"] != DBNull.Value && int.Parse(row["User_ID"].ToString()) > 0) { businessObject.User_ID = int.Parse(row["User_ID"].ToString()); }
			if (row["Enterprise_ID"] != DBNull.Value && int.Parse(row["Enterprise_ID"].ToString()) > 0) { businessObject.Enterprise_ID = int.Parse(row["Enterprise_ID"].ToString()); }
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
			if (row["Enterprise_ID"] != DBNull.Value && int.Parse(row["Enterprise_ID"].ToString()) > 0) { businessObject.Enterprise_ID = int.Parse(row["Enterprise_ID"].ToString()); }
			// When the Association column is absent, isCC is not assigned and keeps its default. A
			// DBNull value gives ORIGINAL, and any other value is parsed.
			if (row.Table.Columns.Contains("Association"))
			{
				if (row["Association"] != DBNull.Value || !string.IsNullOrEmpty(row["Association"].ToString()))
				{
					businessObject.isCC = row["Association"].ToString().ParseEnum<MessageAssociationsEnum>();
				}
				else
				{
					businessObject.isCC = MessageAssociationsEnum.ORIGINAL;
				}
			}

			// HasAttachments is set on RemittanceInfo before the XML is read into it below.
			if (row["HasAttachments"] != DBNull.Value)
			{
				businessObject.RemittanceInfo.HasAttachments = (bool)row["HasAttachments"];
			}

            // The TBA step below reads IsService, DepartmentName and the receiver fields of
            // RemittanceInfo after this call. For a receiver that is not a service but has a
            // positive Employee_ID, the provider name comes from
            // RemittanceInfo.ReceiverTreaterName; otherwise AssignedProvider is not set in that
            // case.
            businessObject.GetRemittanceInfoFromXml();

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
                    //  then let's replace the name with the Department from XML
                    businessObject.ReceiverName = businessObject.RemittanceInfo.ReciverDepartmentName;

                    // A service receiver with no positive Employee_ID gets an empty provider
                    // flagged not OK.
                    if (businessObject.Employee_ID <= 0)
                    {
                        //  No Receiver
                        businessObject.AssignedProvider = "";
                        businessObject.IsAssignedProviderOK = false;
                    }
                    else
                    {
                        // Looks up the employee's DisplayedName. When the result is null or its
                        // first table is empty, AssignedProvider and IsAssignedProviderOK are left
                        // as they were.
                        var employeeController = new EmployeeController();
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
                    businessObject.IsAssignedProviderOK = true;
                    //  Otherwise use TreaterName from XML
                    businessObject.AssignedProvider = businessObject.RemittanceInfo.ReceiverTreaterName;
                }
			}
			// Without TBA, SenderName, ReceiverName and AssignedProvider keep the row values or
			// their defaults.
			return businessObject;
		}
		#endregion
	}
}
