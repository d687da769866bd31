/*
 * Immutable filter for listing a clinic's invoices to export, by due date, creation date, maximum
 * status and subscription filter.
 */
using System;
using System.Linq;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A readonly struct is copied on assignment; default(InvoiceExportListCriteria) bypasses the
    /// constructor, leaving ClinicId 0, every date bound null and SubscriptionFilter at its zero
    /// value.
    /// </summary>
    public readonly struct InvoiceExportListCriteria
    {
        public readonly int ClinicId;
        public readonly DateTime? DueAfterDate;
        public readonly DateTime? DueBeforeDate;
        public readonly InvoiceStatus? MaxStatus;
        public readonly SubscriptionFilter SubscriptionFilter;
        public readonly DateTime? CreatedAfter;
        public readonly DateTime? CreatedBefore;

        /// <summary>
        /// MaxStatus is the maximum status to filter on, if MaxStatus is null the maximum status to filter on is "sent to collection"
        /// </summary>
        public InvoiceExportListCriteria(int clinicId, DateTime? dueAfter = null, DateTime? dueBefore = null, InvoiceStatus? maxStatus = null, SubscriptionFilter subscriptionFilter = SubscriptionFilter.All, DateTime? createdAfter = null, DateTime? createdBefore = null)
        {
            ClinicId = clinicId;
            DueAfterDate = dueAfter;
            DueBeforeDate = dueBefore;
            SubscriptionFilter = subscriptionFilter;
            CreatedAfter = createdAfter;
            CreatedBefore = createdBefore;
            MaxStatus = maxStatus;
        }

        /// <summary>
        /// Resolves the null default: new InvoiceExportListCriteria(5) filters up to
        /// SentToCollection, while a passed maxStatus is used as given; MaxStatus keeps the null,
        /// so the two cases stay distinguishable.
        /// </summary>
        public InvoiceStatus StatusToFilterOn => MaxStatus ?? InvoiceStatus.SentToCollection;
    }
}
