/*
 * Writes invoices into ExportedInvoices rows that belong to an export batch, copying the
 * customer's and the guardian's contact details into the same row. The two insert paths differ
 * only in that AddV2 also writes ExportedDate. Each path builds a flat anonymous parameter object
 * from the entity and its nested InvoiceContactInformation, then runs its matching INSERT through
 * _context. In each command the column list pairs with the VALUES list by position, so the two
 * lists and the parameter object have to change together.
 */
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class InvoiceExportRepository : RepositoryBase<InvoiceExport, Guid>, IInvoiceExportRepository
    {
        /// <summary>
        /// Aliases rename database columns to the names read back, for example Betaling_ID AS
        /// InvoiceId, InvoiceOCR AS OcrNumber and CustomerAddress AS Adress1, with that spelling as
        /// written. ReminderDate is aliased without AS.
        /// </summary>
        private const string SelectBase = @"SELECT ExportedInvoicesGUID AS Id,
       ExportedInvoiceBatch_GUID AS BatchId,
       Betaling_ID AS InvoiceId,
       BusinessActor_ID AS BusinessId,
       InvoiceNumber AS InvoiceNumber,
       InvoiceOCR AS OcrNumber,
	   InvoiceDate,
       InvoiceOrgAmount AS OriginalAmount,
       InvoiceRemainingAmount AS Remaining,
       InvoiceDueDate AS DueDate,
       InvoicePayedDate AS PaidDate,
       InvoiceReminderDate ReminderDate,
       Sender,
       BusinessOCR,
       StatusBeforeExport,
       CostCenter,
       CustomerSSN ,
       CustomerFirstName AS FirstName,
       CustomerLastName AS LastName,
       CustomerAddress AS Adress1,
       CustomerAddress2,
       CustomerPostalCode,
       CustomerCity,
       CustomerPhoneHome,
       CustomerFax,
       GuardianSSN,
       GuardianFirstName,
       GuardianLastName,
       GuardianAddress,
       GuardianAddress2,
       GuardianPostalCode,
       GuardianCity,
       GuardianPhoneHome
FROM ExportedInvoices";

        private const string AddCommand = @"INSERT INTO [dbo].[ExportedInvoices]
       ( [ExportedInvoicesGUID],
         [ExportedInvoiceBatch_GUID],
         [Betaling_ID],
         [BusinessActor_ID],
         [InvoiceNumber],
         [InvoiceOCR],
         [CustomerSSN],
         [CustomerFirstName],
         [CustomerLastName],
         [CustomerAddress],
         [CustomerAddress2],
         [CustomerPostalCode],
         [CustomerCity],
         [CustomerPhoneHome],
         [CustomerFax],
         [GuardianSSN],
         [GuardianFirstName],
         [GuardianLastName],
         [GuardianAddress],
         [GuardianAddress2],
         [GuardianPostalCode],
         [GuardianCity],
         [GuardianPhoneHome],
         [InvoiceDate],
         [InvoiceOrgAmount],
         [InvoiceRemainingAmount],
         [InvoiceDueDate],
         [InvoicePayedDate],
         [InvoiceReminderDate],
         [Sender],
         [BusinessOCR],
         [StatusBeforeExport],
         [CostCenter],
         [CustomerPhoneMobile]
       )
VALUES( @Id, @BatchId, @InvoiceId, @BusinessId, @InvoiceNumber, @InvoiceOCR, 
        @CustomerNumber, @CustomerFirstName, @CustomerLastName, @CustomerAddress, 
	   @CustomerAddress2, @CustomerPostalCode, @CustomerCity, @CustomerPhoneHome, 
	   @CustomerFax, @GuardianSSN, @GuardianFirstName, @GuardianLastName, 
	   @GuardianAddress, @GuardianAddress2, @GuardianPostalCode, @GuardianCity, 
	   @GuardianHomePhone, @CreatedDate, @OriginalAmount, @RemainingAmount, 
	   @InvoiceDueDate, @InvoicePayedDate, @InvoiceReminderDate, 
	   @SendingBusinessOrgNumber, @BusinessOcr, @StatusBeforeExport, @CostCenter, @CustomerPhoneMobile );";


        private const string AddCommandV2 = @"INSERT INTO [dbo].[ExportedInvoices]
       ( [ExportedInvoicesGUID],
         [ExportedInvoiceBatch_GUID],
         [Betaling_ID],
         [BusinessActor_ID],
         [InvoiceNumber],
         [InvoiceOCR],
         [CustomerSSN],
         [CustomerFirstName],
         [CustomerLastName],
         [CustomerAddress],
         [CustomerAddress2],
         [CustomerPostalCode],
         [CustomerCity],
         [CustomerPhoneHome],
         [CustomerFax],
         [GuardianSSN],
         [GuardianFirstName],
         [GuardianLastName],
         [GuardianAddress],
         [GuardianAddress2],
         [GuardianPostalCode],
         [GuardianCity],
         [GuardianPhoneHome],
         [InvoiceDate],
         [InvoiceOrgAmount],
         [InvoiceRemainingAmount],
         [InvoiceDueDate],
         [InvoicePayedDate],
         [InvoiceReminderDate],
         [Sender],
         [BusinessOCR],
         [StatusBeforeExport],
         [CostCenter],
         [CustomerPhoneMobile],
         [ExportedDate]
       )
VALUES( @Id, @BatchId, @InvoiceId, @BusinessId, @InvoiceNumber, @InvoiceOCR, 
        @CustomerNumber, @CustomerFirstName, @CustomerLastName, @CustomerAddress, 
	   @CustomerAddress2, @CustomerPostalCode, @CustomerCity, @CustomerPhoneHome, 
	   @CustomerFax, @GuardianSSN, @GuardianFirstName, @GuardianLastName, 
	   @GuardianAddress, @GuardianAddress2, @GuardianPostalCode, @GuardianCity, 
	   @GuardianHomePhone, @CreatedDate, @OriginalAmount, @RemainingAmount, 
	   @InvoiceDueDate, @InvoicePayedDate, @InvoiceReminderDate, 
	   @SendingBusinessOrgNumber, @BusinessOcr, @StatusBeforeExport, @CostCenter, @CustomerPhoneMobile, @ExportedDate );";

        public InvoiceExportRepository(IDbContext context) : base(context)
        {
        }
        public IEnumerable<InvoiceExport> GetForBatch(Guid batchId)
        {
            throw new NotImplementedException("Since only write functionality is needed, implementation is left to the recipient of this exception.");
        }

        public override void Add(InvoiceExport entity)
        {
            // The anonymous object flattens the entity into one member per placeholder in
            // AddCommand, renaming members whose entity names differ, such as BatchId from
            // InvoiceExportBatchId and InvoiceDueDate from DueDate. InvoiceContactInformation is
            // dereferenced directly, so if it is null a NullReferenceException is thrown before
            // the database is reached. EconomicResposnsible is read with ?., so if it is null all
            // seven Guardian values become null instead.
            var arg = new
            {
                entity.Id,
                BatchId = entity.InvoiceExportBatchId,
                entity.InvoiceId,
                entity.BusinessId,
                entity.InvoiceNumber,
                entity.InvoiceOCR,
                CustomerNumber = entity.InvoiceContactInformation.Number,
                CustomerFirstName = entity.InvoiceContactInformation.FirstName,
                CustomerLastName = entity.InvoiceContactInformation.LastName,
                CustomerAddress = entity.InvoiceContactInformation.Address,
                CustomerAddress2 = entity.InvoiceContactInformation.Address2,
                CustomerPostalCode = entity.InvoiceContactInformation.PostalCode,
                CustomerCity = entity.InvoiceContactInformation.City,
                CustomerPhoneHome = entity.InvoiceContactInformation.HomePhone,
                CustomerFax = entity.InvoiceContactInformation.Fax,
                GuardianSSN = entity.InvoiceContactInformation.EconomicResposnsible?.SSN,
                GuardianFirstName = entity.InvoiceContactInformation.EconomicResposnsible?.FirstName,
                GuardianLastName = entity.InvoiceContactInformation.EconomicResposnsible?.LastName,
                GuardianAddress = entity.InvoiceContactInformation.EconomicResposnsible?.Address,
                GuardianAddress2 = entity.InvoiceContactInformation.EconomicResposnsible?.Address2,
                GuardianPostalCode = entity.InvoiceContactInformation.EconomicResposnsible?.PostalCode,
                GuardianCity = entity.InvoiceContactInformation.EconomicResposnsible?.City,
                GuardianHomePhone = entity.InvoiceContactInformation.EconomicResposnsible?.PhoneHome,
                entity.CreatedDate,
                entity.OriginalAmount,
                RemainingAmount = entity.RemainingAmount,
                InvoiceDueDate = entity.DueDate,
                InvoicePayedDate = entity.PayedDate,
                InvoiceReminderDate = entity.ReminderDate,
                entity.SendingBusinessOrgNumber,
                entity.BusinessOCR,
                entity.StatusBeforeExport,
                entity.CostCenter,
                CustomerPhoneMobile = entity.InvoiceContactInformation.Mobile

            };

            // This command leaves ExportedDate out of the insert, so entity.ExportedDate is not
            // stored on this path.
            _context.Execute(AddCommand, arg);
        }

        /// <summary>
        /// Writes the same row as Add plus the entity's ExportedDate. Its parameter object repeats
        /// Add's mapping member for member, so any change to one mapping has to be made in the
        /// other as well.
        /// </summary>
        public void AddV2(InvoiceExport entity)
        {
            // The only member beyond Add's object is ExportedDate, placed last to match the final
            // placeholder of AddCommandV2. The null rules are the same as in Add: a null
            // InvoiceContactInformation throws, and a null EconomicResposnsible sets the Guardian
            // values to null.
            var arg = new
            {
                entity.Id,
                BatchId = entity.InvoiceExportBatchId,
                entity.InvoiceId,
                entity.BusinessId,
                entity.InvoiceNumber,
                entity.InvoiceOCR,
                CustomerNumber = entity.InvoiceContactInformation.Number,
                CustomerFirstName = entity.InvoiceContactInformation.FirstName,
                CustomerLastName = entity.InvoiceContactInformation.LastName,
                CustomerAddress = entity.InvoiceContactInformation.Address,
                CustomerAddress2 = entity.InvoiceContactInformation.Address2,
                CustomerPostalCode = entity.InvoiceContactInformation.PostalCode,
                CustomerCity = entity.InvoiceContactInformation.City,
                CustomerPhoneHome = entity.InvoiceContactInformation.HomePhone,
                CustomerFax = entity.InvoiceContactInformation.Fax,
                GuardianSSN = entity.InvoiceContactInformation.EconomicResposnsible?.SSN,
                GuardianFirstName = entity.InvoiceContactInformation.EconomicResposnsible?.FirstName,
                GuardianLastName = entity.InvoiceContactInformation.EconomicResposnsible?.LastName,
                GuardianAddress = entity.InvoiceContactInformation.EconomicResposnsible?.Address,
                GuardianAddress2 = entity.InvoiceContactInformation.EconomicResposnsible?.Address2,
                GuardianPostalCode = entity.InvoiceContactInformation.EconomicResposnsible?.PostalCode,
                GuardianCity = entity.InvoiceContactInformation.EconomicResposnsible?.City,
                GuardianHomePhone = entity.InvoiceContactInformation.EconomicResposnsible?.PhoneHome,
                entity.CreatedDate,
                entity.OriginalAmount,
                RemainingAmount = entity.RemainingAmount,
                InvoiceDueDate = entity.DueDate,
                InvoicePayedDate = entity.PayedDate,
                InvoiceReminderDate = entity.ReminderDate,
                entity.SendingBusinessOrgNumber,
                entity.BusinessOCR,
                entity.StatusBeforeExport,
                entity.CostCenter,
                CustomerPhoneMobile = entity.InvoiceContactInformation.Mobile,
                entity.ExportedDate

            };

            // Nothing is read back after the insert, so the row's key is whatever entity.Id held
            // when this method was called.
            _context.Execute(AddCommandV2, arg);
        }
    }
}
