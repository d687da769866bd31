/*
 * Records payments for bookings and settles treatment invoices with one final payment.
 * CreatePayment resolves the clinic and clinician license ids and writes the payment inside one
 * read-committed transaction. MakeFinalPayment loads the invoice through repositories that share
 * one context and rejects missing, already paid or partly paid invoices. It then adds a journal
 * row crediting the remaining amount and lets a culture-specific divider split that amount into
 * transfers, before the payment is written and the invoice confirmed as paid.
 */
using System;
using System.Data.SqlClient;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.Journal;
using OptionPayTransfer = Rallavik.Online.OnlineBooking.Model.Invoices.Transfer;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class PaymentController : BaseController, IPaymentController
    {
        /// <summary>
        /// Holds the cached, lower-cased database culture; it stays null until CurrentCulture is
        /// first read.
        /// </summary>
        private string _currentCulture;

        public PaymentController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Queries the database once per instance and reuses the lower-cased value after that.
        /// </summary>
        private string CurrentCulture
        {
            get
            {
                if (_currentCulture == null)
                {
                    var culturedal = new DatabaseCompatibilityDAC(ConnectionString);
                    _currentCulture = culturedal.GetDatabaseCulture().ToLowerInvariant();
                }

                return _currentCulture;
            }
        }

        /// <summary>
        /// A null booking throws ArgumentNullException before the transaction starts. If any later
        /// step throws, Complete is not reached, so the payment insert is not committed.
        /// </summary>
        public void CreatePayment(Booking booking, double amount)
        {
            if (booking == null)
                throw new ArgumentNullException("booking");

            using (var scope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                int licenseID;
                int employeeLicenseId;
                using (var licenseDal = new LicenseDAC(ConnectionString))
                {
                    // Uses the clinic and clinician from the booking's time slot, so
                    // booking.TimeSlot must be set.
                    licenseID = licenseDal.GetClinicLicenseID(booking.TimeSlot.ClinicID);
                    employeeLicenseId = licenseDal.GetClinicianLicenseID(booking.TimeSlot.ClinicianID);
                }

                using (var paymentDal = new PaymentDAC(ConnectionString))
                {
                    paymentDal.CreatePayment(booking.PatientID, licenseID, employeeLicenseId, amount);
                }

                scope.Complete();
            }
        }


        /// <summary>
        /// The checks run in this order, and each one throws: unknown invoice, fully paid invoice,
        /// invoice that already has payments, and missing BELSAVEL user. The culture is read
        /// through its own DAC rather than through the cached property.
        /// </summary>
        internal void MakeFinalPayment(int invoiceId)
        {
            using (var conn = new SqlConnection(ConnectionString.ToString()))
            {
                var culturedal = new DatabaseCompatibilityDAC(ConnectionString);
                var culture = culturedal.GetDatabaseCulture().ToLowerInvariant();

                using (var context = new DbContext(conn))
                {
                    var journalRepo = RepositoryFactory.CreateJournalPrintoutRepository(context);
                    var invoiceRepo = RepositoryFactory.CreateInvoiceRepository(context);
                    var paymentRepo = RepositoryFactory.CreatePaymentRepository(context);

                    var invoice = invoiceRepo.FindTreatmentInvoiceById(invoiceId);


                    if (invoice == null)
                        throw new NotFoundException("The specified invoice could not be found in the database.");

                    if (invoice.FullyPaid)
                        throw new ConflictException("The invoice has already been paid.");
                    if (paymentRepo.GetPayments(invoice).Any())
                        throw new CoreException("Only invoices without partial payments are supported.");

                    // The original journal entry supplies the license ids copied into the new
                    // payment row, and its id is given to the divider.
                    var originalJournalEntry = journalRepo.GtalsaNixEntryByInvoiceId(invoice.Id, true);
                    var BELSAVELUserId = context.GetBELSAVELUserId();
                    if (!BELSAVELUserId.HasValue)
                        throw new NotFoundException(
                            "There exists no BELSAVEL user in the database. Make sure there is such a user.");

                    // Amount is the negated remaining amount, so an invoice with 500 remaining
                    // gets a journal row of -500.
                    var journalEntry = new JournalEntry
                    {
                        InvoiceId = invoice.Id,
                        UserId = BELSAVELUserId,
                        BusinessLicenseId = originalJournalEntry.BusinessLicenseId,
                        EmployeeLicenseId = originalJournalEntry.EmployeeLicenseId,
                        BusinessId = invoice.BusinessId,
                        CustomerId = invoice.CustomerId,
                        RecordEntryType = 2200,
                        //Reglering till förmån för kund
                        Text = StalsaNixPaymentText(invoice.Number, DateTime.Now, "sv-se"),
                        CreatedDate = DateTime.Now,
                        Invoiced = true,
                        StatusDescription = "U",
                        Amount = -invoice.RemainingAmount
                    };

                    var journalId = journalRepo.InsertPaymentJournalRow(journalEntry);

                    // The divider for the culture splits the payment into transfers. An empty
                    // transfer list, or a paid amount that differs from the remaining amount (for
                    // example 499.99 against 500), throws before the payment is written or the
                    // invoice confirmed.
                    var divider = new DividerLocator().CreateDivider(culture);
                    var p = divider.CreateFinalPayment(invoice, journalId, originalJournalEntry.Id);

                    if (!p.Transfers.Any())
                        throw new CoreException("No transfers could be created to perform the transaction.");

                    if (p.PaidAmount != invoice.RemainingAmount)
                        throw new ConflictException("The invoice amount does not match the remaining amount.");

                    // The invoice is confirmed as paid only after the payment has been written.
                    paymentRepo.MakeFinalPayment(p);
                    invoiceRepo.ConfirmInvoicePayment(invoice.Id);
                }
            }
        }

        private string StalsaNixPaymentText(int id, DateTime date, string culture)
        {
            throw new NotImplementedException("StalsaNixPaymentText");
        }
    }
}
