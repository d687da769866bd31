/*
 * Wraps one recipient for display, built either from a person row of a DataTable or from a list
 * header entry, and sets IsHeader to tell the two apart. The row constructor copies each column as
 * text with ToString, so a DBNull column becomes an empty string rather than null. The header
 * constructor fills only the company, business and enterprise fields. The person fields,
 * PersonActorId and BusinessData therefore stay null on header items.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Exceptions;

namespace Rallavik.UI.Wpf.Windows
{
    public class RecieverItem
    {
        private readonly DataRow _businessData;

        public string BusinessActorId { get; private set; }
        public string DepartmentId { get; private set; }
        public string BusinessOrgNo { get; private set; }
        public string BusinessName { get; private set; }
        public string EnterpriseOrganistaionNumber { get; private set; }
        public string EnterpriseID { get; private set; }
        public string EnterpriseName { get; private set; }
        public string PersonHerId { get; set; }
        public string PersonId { get; private set; }

        public RecieverItem(DataRow businessData)
        {
            _businessData = businessData;
            // The row is stored before this check, but nothing indexes it until the check has
            // passed, so a null row raises ArgumentNullException instead of a
            // NullReferenceException.
            if(businessData  == null) throw new ArgumentNullException("businessData");

            CompanyName = businessData["BusinessName"].ToString();
            Title = businessData["Title"].ToString();
            FirstName = businessData["FirstName"].ToString();
            LastName = businessData["LastName"].ToString();
            EmailExtranet = businessData["EmailExtranet"].ToString();
            IsHeader = false;

            PersonId = businessData["ActorID"].ToString();
            // PersonHerId is filled from the same EmailExtranet column as EmailExtranet; unlike
            // the other properties it has a public setter, so callers can replace it later.
            PersonHerId = businessData["EmailExtranet"].ToString();
            EnterpriseName = businessData["EnterpriseName"].ToString();
            EnterpriseID = businessData["EnterpriseActorID"].ToString();
            EnterpriseOrganistaionNumber = businessData["EnterpriseOrgNr"].ToString();
            BusinessName = businessData["BusinessName"].ToString();
            BusinessOrgNo = businessData["BusinessOrgNr"].ToString();
            // DepartmentId takes the BusinessHerId column value.
            DepartmentId = businessData["BusinessHerId"].ToString();
            BusinessActorId = businessData["BusinessActorId"].ToString();

            // PersonActorId stays null when the column is DBNull; otherwise the unboxing cast
            // needs a boxed int and throws InvalidCastException for any other stored type.
            if (businessData["ActorId"] != DBNull.Value)
                PersonActorId = (int)businessData["ActorId"];
            
        }

        /// <summary>
        /// There is no null check here, so a null header fails with NullReferenceException on the
        /// first property read.
        /// </summary>
        public RecieverItem(ReceiverListHeaderItem receiverListHeaderItem)
        {
            CompanyName = receiverListHeaderItem.CompanyName;

            BusinessName = receiverListHeaderItem.CompanyName;
            EnterpriseName = receiverListHeaderItem.EnterpriseName;
            BusinessActorId = receiverListHeaderItem.BusinessActorId;
            EnterpriseID = receiverListHeaderItem.EnterpriseId;
            BusinessOrgNo = receiverListHeaderItem.BusinessOrganizationNumber;
            EnterpriseOrganistaionNumber = receiverListHeaderItem.EnterpriseOrganizationNumber;
            IsHeader = true;
        }

        public string CompanyName { get; private set; }
        public string Title { get; private set; }
        public string FirstName { get; private set; }
        public string LastName { get; private set; }
        public string EmailExtranet { get; private set; }
        public bool IsHeader { get; private set; }
        public int? PersonActorId { get; private set; }

        /// <summary>
        /// Returns the row passed to the first constructor, and null for header items.
        /// </summary>
        public DataRow BusinessData
        {
            get { return _businessData; }
        }
    }
}
