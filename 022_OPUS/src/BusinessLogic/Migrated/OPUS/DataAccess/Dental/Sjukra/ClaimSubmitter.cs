/*
 * Turns dental claims, claim reversals and applications into XML requests for the Sjukra web
 * service, and records accepted submissions in the database. Each public method first runs the
 * matching PerformPreSubmitValidation overload, then fills a request object (TLK_reikningur for
 * claims, tlkumsokn for applications). It serializes that object to a UTF-8 XML fragment and
 * passes the string to SjukraService. A result whose tokst equals 1 counts as accepted, and the
 * returned document numbers are stored through a new SjukraDAC built from the connection string.
 * Claim failures throw SjukraClaimValidationException, while SubmitApplication reports failures
 * through a negative return code and its message argument.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Adapters;
using OPUS.BusinessLogic.Entities.Sjukra;
using OPUS.BusinessLogic.Exceptions;
using OPUS.BusinessLogic.Sjukra;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra
{
    /// <summary>
    /// Holds only the injected service, the connection string and a culture, and no request data
    /// carries over between calls. One instance can therefore send several requests one after
    /// another.
    /// </summary>
    public class ClaimSubmitter
    {
        /// <summary>
        /// Read only to build a SjukraDAC after an accepted submission; unlike service, it is not
        /// checked for null in the constructor.
        /// </summary>
        private readonly string _databaseConnectionString;
        private readonly SjukraService _service;
        /// <summary>
        /// Every number written into a request goes through ToString with this invariant culture,
        /// so the XML text does not depend on the culture of the machine running the code.
        /// </summary>
        private readonly System.Globalization.CultureInfo _integerFormat = System.Globalization.CultureInfo.InvariantCulture;

        /// <summary>
        /// The service is mandatory and rejected when null, while the connection string is stored
        /// exactly as given.
        /// </summary>
        public ClaimSubmitter(SjukraService service, string databaseConnectionString)
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            _service = service;
            _databaseConnectionString = databaseConnectionString;
        }

        /// <summary>
        /// Validates the claim, builds a TLK_reikningur dated now, sends it and, on acceptance,
        /// saves it as a normal (non-reversal) compensation request. Invalid input throws
        /// ArgumentException listing every failed check, and a rejected submission throws
        /// SjukraClaimValidationException; nothing is stored in either case.
        /// </summary>
        public void SubmitClaim(SjukraClaim claim)
        {
            if (claim == null)
            {
                throw new ArgumentNullException("claim");
            }

            // An empty string means every check passed; otherwise it holds one line per problem,
            // and the whole text is embedded in the exception message.
            string validationResult = PerformPreSubmitValidation(claim);
            if (!string.IsNullOrEmpty(validationResult))
            {
                throw new ArgumentException(
                    string.Format(
                        "The supplied claim did not pass pre-submit validation. The following errors were found:\r\n{0}",
                        validationResult), "claim");
            }

            TLK_reikningur claimRequest = new TLK_reikningur();
            claimRequest.dags_reiknings = DateTime.Now;
            claimRequest.kennitala_sjuklings = IcelandicSsnAdapter.CreateFormattedSsn(claim.PatientSSN);
            claimRequest.nafn_sjuklings = claim.PatientName;
            claimRequest.kennitala_tannlaeknis = IcelandicSsnAdapter.CreateFormattedSsn(claim.DentistSSN);
            claimRequest.heiti_tannlaeknis = claim.DentistName;
            // The business SSN and name fill both the invoice-owner fields and the workplace
            // fields.
            claimRequest.kennitala_eiganda_reiknings = IcelandicSsnAdapter.CreateFormattedSsn(claim.BusinessSSN);
            claimRequest.heiti_eiganda_reiknings = claim.BusinessName;
            claimRequest.kennitala_vinnustadar = IcelandicSsnAdapter.CreateFormattedSsn(claim.BusinessSSN);
            claimRequest.heiti_vinnustadar = claim.BusinessName;
            claimRequest.numer_reiknings = claim.InvoiceNumber;
            // An ordinary claim carries no reversal reference; ReverseClaim puts the original
            // ClaimResponseId here instead.
            claimRequest.tilvisun_bakfaerslu = null;
            // Treatments without a CompensationCategory are left out of this array, and no
            // negation is applied because reversal defaults to false.
            claimRequest.gjaldlidafaerslur = this.CreateCompensationRequestTreatments(claim.Treatments);

            var serializedClient = this.SerializeClaimRequest(claimRequest);
            var response = _service.SjukraSubmitClaim(serializedClient);

            // Only tokst == 1 is treated as success; any other value goes to the error branch.
            if (response.vistaskjalResult.tokst == 1)
            {
                // Both service-issued numbers are written onto the claim before the claim is
                // handed to CreateCompensationRequest, whose second argument false marks it as not
                // a reversal.
                claim.WebServiceRequestId = response.vistaskjalResult.radnumersi;
                claim.ClaimResponseId = response.vistaskjalResult.skjalanumersi;

                SjukraDAC sjukraDataAccess = new SjukraDAC(_databaseConnectionString);
                sjukraDataAccess.CreateCompensationRequest(claim, false);
            }
            else
            {
                // Not successful
                throw new SjukraClaimValidationException(response.vistaskjalResult.villulisti.Select(
                        listaSvarType => listaSvarType.villulysing + " Line: " + listaSvarType.linunumer).
                        ToList().
                        ToArray());
            }
        }

        /// <summary>
        /// Returns 1 on success, -1 when application is null, -2 when validation fails and -4 when
        /// the service rejects the application. message is set on every non-success path and left
        /// untouched on success, while applicationID identifies the stored row whose status is
        /// updated.
        /// </summary>
        public int SubmitApplication(SjukraApplication application, int applicationID, string documentAuthor, ref string message)
        {
            //convert parameter application to tlkumsokn
            if (application == null)
            {
                message = "Sjukra application object missing";
                return -1;
            }

            // Perform pre-submit validation
            string validationResult = PerformPreSubmitValidation(application);
            if (!String.IsNullOrEmpty(validationResult))
            {
                message = String.Format("Application validation failed. Errors:\r\n{0}", validationResult);
                return -2;
            }

            // Filled in full by FillInApplicationDetails before it is serialized.
            tlkumsokn tlkApplication = new tlkumsokn();

            //fill in base data
            FillInApplicationDetails(tlkApplication, application);

            //Perform serialization
            String serializedObject = this.SerializeApplicationRequest(tlkApplication);
            vistaskjalResponse response = _service.SjukraSubmitApplication(serializedObject);

            if (response.vistaskjalResult.tokst == 1)
            {
                //Update SjukraApplication table
                SjukraDAC sjukraDataAccess = new SjukraDAC(_databaseConnectionString);
                // On acceptance the stored application row gets status 1 and the service's
                // skjalanumersi as its request id.
                int WSReqID = response.vistaskjalResult.skjalanumersi;

                sjukraDataAccess.UpdateApplicationStatus(applicationID, 1, WSReqID);

            }
            else
            {
                //error when submitting
                List<String> returnedValues = response.vistaskjalResult.villulisti.Select(
                    listaSvarType => listaSvarType.villulysing + " Line: " + listaSvarType.linunumer).
                    ToList();
                // Builds the message from the top-level villulysing, when non-empty, followed by
                // each list entry, each ended by "\n". For example, a top-level text plus two
                // entries gives three lines under the "Error when submit:" heading.
                string errorString = "";
                if (response.vistaskjalResult.villulysing.Length > 0)
                    errorString = response.vistaskjalResult.villulysing + "\n";
                if (returnedValues.Count > 0)
                {
                    foreach (string sjukravilla in returnedValues)
                    {
                        errorString = errorString + sjukravilla + "\n";
                    }
                }

                message = "Error when submit: \n" + errorString;
                return -4;
            }

            return 1;
        }


        /// <summary>
        /// Copies the SjukraApplication fields into the tlkumsokn object and adds the optional
        /// sections that apply to application.ApplicationType. Boolean flags are written as 1 or 0.
        /// Each ...Specified property is set to true so XmlSerializer emits the paired value-type
        /// element, which it would otherwise leave out.
        /// </summary>
        private void FillInApplicationDetails(tlkumsokn request, SjukraApplication application)
        {
            request.tegundumsoknar = application.ApplicationType;
            request.profunSpecified = true;
            request.profun = application.Test ? 1 : 0;
            request.numerumsoknar = application.ApplicationNo.ToString(_integerFormat);
            request.dagsumsoknar = application.ApplicationDate;
            request.stadfestingbondogtyllurSpecified = true;
            request.stadfestingbondogtyllur = application.Confirmed ? 1 : 0;
            request.sjukrasaga = application.MedicalHistory;
            request.athugasemdir = application.Comments;

            request.vinnustadur = new vinnustadur();
            request.vinnustadur.vskm = application.BusinessNumber;

            request.vinnustadur.kennitala = IcelandicSsnAdapter.CreateFormattedSsn(application.BusinessSSN);
            request.vinnustadur.heiti = application.BusinessName;
            request.vinnustadur.heimili = application.BusinessAddress;
            request.vinnustadur.postfang = application.BusinessPostAddress;

            request.umsaekjandi = new umsaekjandi();
            request.umsaekjandi.kennitala = IcelandicSsnAdapter.CreateFormattedSsn(application.DentistSSN);
            request.umsaekjandi.nafn = application.DentistName;
            request.umsaekjandi.tegundstarfs = application.DentistType.ToString(_integerFormat);
            request.umsaekjandi.adsetur = application.DentistLocation;
            request.umsaekjandi.radnumeradseturs = application.DentistResidence.ToString(_integerFormat);
            request.umsaekjandi.radnumeradseturstexti = application.DentistResidenceText;
            request.umsaekjandi.simi = application.DentistPhone;
            request.umsaekjandi.netfang = application.DentistEmail;

            request.sjuklingur = new sjuklingur();
            request.sjuklingur.kennitala = IcelandicSsnAdapter.CreateFormattedSsn(application.PatientSSN);
            request.sjuklingur.nafn = application.PatientName;
            request.sjuklingur.heimili = application.PatientAddress;
            request.sjuklingur.postfang = application.PatientPostAddress;

            //applicationType 3 = Tannsmíðameðferð , 4 = Almenn tannlæknam. 
            if (application.ApplicationType == 3 || application.ApplicationType == 4) //Tannsmíðameðferð & Almenn tannlæknam
            {
                request.greining = new tlkumsoknGreining();

                request.greining.klofinn_gomurSpecified = true;
                request.greining.klofinn_gomur = application.AnalysisGumPalateIsCleft ? 1 : 0;
                request.greining.heilkenniSpecified = true;
                request.greining.heilkenni = application.AnalysisSyndrome ? 1 : 0;
                request.greining.tannvontunSpecified = true;
                request.greining.tannvontun = application.AnalysisCongenitalLackOfTeeth ? 1 : 0;
                request.greining.alvarleg_tilvikSpecified = true;
                request.greining.alvarleg_tilvik = application.AnalysisOtherSeriousCase ? 1 : 0;
                request.greining.slysaatburdurSpecified = true;
                request.greining.slysaatburdur = application.AnalysisSeriousAccident ? 1 : 0;
            }

            // applicationType 1 = Sjuklingamat , 4 = Almenn tannlæknameðferð.
            if (application.ApplicationType == 1 || application.ApplicationType == 4) // Sjúklingamat & Almenn tannlæknameðferð
            {
                request.virk_medferd = new tlkumsoknVirk_medferd();
                request.virk_medferd.stadsetningSpecified = true;
                request.virk_medferd.stadsetning = application.TreatmentLocation;
                request.virk_medferd.medferd_dagsfraSpecified = true;
                request.virk_medferd.medferd_dagsfra = application.TreatmentStartDate;
                request.virk_medferd.lengd_medferdarSpecified = true;
                request.virk_medferd.lengd_medferdar = application.TreatmentDuration;
                request.virk_medferd.aaetladur_kostnadurSpecified = true;
                // The cast to int drops any fractional part of the predicted cost.
                request.virk_medferd.aaetladur_kostnadur = (int)application.TreatmentPredictedCost;
            }

            // Type 5 gets only the averkavottord section, and a type not named in these three
            // checks gets none of the optional sections.
            if (application.ApplicationType == 5) // Áverkavottorð
            {
                request.averkavottord = new tlkumsoknAverkavottord();
                request.averkavottord.slysastadur = application.AccidentLocation;
                request.averkavottord.dagsslys = application.AccidentDate;
                request.averkavottord.dagsfyrstukynni = application.AccidentDentistDate;
                request.averkavottord.lysing = application.AccidentNotes;
                request.averkavottord.greinargerd = application.AccidentDamage;
                request.averkavottord.hvadamedferd = application.AccidentTreatment;
                request.averkavottord.fyrirhugudmedferd = application.AccidentPlannedTreatment;
                request.averkavottord.astandtanna = application.AccidentCondition;
                request.averkavottord.fyrrividgerdir = application.AccidentOtherWork;
                request.averkavottord.fyrritannlaeknir = application.AccidentPreviousDentist;
            }

            //Fill in grid (linur)        
            if (application.GridRows.Count > 0)
            {
                int numberOfRows = application.GridRows.Count;
                int rowIndex = 0;
                // Sized to the row count and filled through a separate index, so element order
                // follows the enumeration order of GridRows.
                request.linur = new lina[numberOfRows];

                foreach (SjukraGridRow row in application.GridRows)
                {
                    lina sjukraLine = new lina();
                    sjukraLine.numergjaldlidafaerslu = row.UniqueNumber.ToString(_integerFormat);
                    sjukraLine.adgerdarnumer = row.ActionNumber;
                    sjukraLine.kodi = row.FeeItemNumber;
                    sjukraLine.heiti = row.FeeItemName;
                    sjukraLine.fjoldi = row.UnitCount.ToString(_integerFormat);
                    sjukraLine.svaedi = row.Area;
                    sjukraLine.flotur = row.Level;

                    request.linur[rowIndex] = sjukraLine;
                    rowIndex++;
                } // end of foreach grid
            }

            //File attachments  (fylgiskjol)
            if (application.SjukraFiles.Count > 0)
            {
                int numberOfRows = application.SjukraFiles.Count;
                int rowIndex = 0;
                request.fylgiskjol = new fylgiskjal[numberOfRows];

                foreach (SjukraFile sjukraFile in application.SjukraFiles)
                {
                    fylgiskjal sjukraUploadFileLine = new fylgiskjal();
                    sjukraUploadFileLine.tegundSpecified = true;
                    sjukraUploadFileLine.tegund = sjukraFile.Type;
                    sjukraUploadFileLine.heiti = sjukraFile.FileName;
                    // File content is embedded as Base64 text. PerformPreSubmitValidation reports
                    // attachments whose bytes are null, which Convert.ToBase64String does not
                    // accept.
                    sjukraUploadFileLine.innihald = Convert.ToBase64String(sjukraFile.FileItemBytes);
                    request.fylgiskjol[rowIndex] = sjukraUploadFileLine;
                    rowIndex++;
                } // end of foreach file
            }
        }

        /// <summary>
        /// Sends a reversal of an earlier accepted claim, using the same header fields as
        /// SubmitClaim but with tilvisun_bakfaerslu pointing to the claim's current ClaimResponseId
        /// and every treatment amount negated. On acceptance the claim keeps the negated values and
        /// the new response ids and is stored with the reversal flag true. On rejection the values
        /// are restored, the errors are shown in a message box and SjukraClaimValidationException
        /// is thrown.
        /// </summary>
        public void ReverseClaim(SjukraClaim claim)
        {
            if (claim == null)
            {
                throw new ArgumentNullException("claim");
            }

            string validationResult = PerformPreSubmitValidation(claim);

            if (!string.IsNullOrEmpty(validationResult))
            {
                throw new ArgumentException(
                    string.Format(
                        "The supplied claim did not pass pre-submit validation. The following errors were found:\r\n{0}",
                        validationResult), "claim");
            }

            TLK_reikningur claimRequest = new TLK_reikningur();
            claimRequest.dags_reiknings = DateTime.Now;
            claimRequest.kennitala_sjuklings = IcelandicSsnAdapter.CreateFormattedSsn(claim.PatientSSN);
            claimRequest.nafn_sjuklings = claim.PatientName;
            claimRequest.kennitala_tannlaeknis = IcelandicSsnAdapter.CreateFormattedSsn(claim.DentistSSN);
            claimRequest.heiti_tannlaeknis = claim.DentistName;
            claimRequest.kennitala_eiganda_reiknings = IcelandicSsnAdapter.CreateFormattedSsn(claim.BusinessSSN);
            claimRequest.heiti_eiganda_reiknings = claim.BusinessName;
            claimRequest.kennitala_vinnustadar = IcelandicSsnAdapter.CreateFormattedSsn(claim.BusinessSSN);
            claimRequest.heiti_vinnustadar = claim.BusinessName;
            claimRequest.numer_reiknings = claim.InvoiceNumber;
            // Read here, before an accepted response replaces ClaimResponseId, so the reference
            // names the document being reversed.
            claimRequest.tilvisun_bakfaerslu = claim.ClaimResponseId.ToString(_integerFormat);
            // Passing true negates RequestedCompensation, Count, SjukraReferencePrice and
            // TotalTreatmentPrice on the claim's own SjukraTreatment objects, and the finally
            // block below depends on that. For example, RequestedCompensation 5000 becomes -5000
            // both in the request and on the claim.
            claimRequest.gjaldlidafaerslur = this.CreateCompensationRequestTreatments(claim.Treatments, true);

            vistaskjalResponse response;
            // Starts false so that an exception thrown while serializing or calling the service
            // also triggers the restore in the finally block.
            bool accepted = false;
            try
            {
                var serializedClient = this.SerializeClaimRequest(claimRequest);
                response = _service.SjukraSubmitClaim(serializedClient);
                accepted = response.vistaskjalResult.tokst == 1;
            }
            finally
            {
                // A reversal that is not accepted leaves the treatment values as they were before the call.
                if (!accepted)
                {
                    // Negating a second time restores the original sign, e.g. -5000 back to 5000.
                    // The loop covers all treatments, matching the earlier negation, which also
                    // ran on treatments left out of the request.
                    foreach (SjukraTreatment sjukraTreatment in claim.Treatments)
                        NegateTreatmentValues(sjukraTreatment);
                }
            }


            // Reached only when no exception escaped the try block.
            if (response.vistaskjalResult.tokst == 1)
            {
                claim.WebServiceRequestId = response.vistaskjalResult.radnumersi;
                claim.ClaimResponseId = response.vistaskjalResult.skjalanumersi;

                SjukraDAC sjukraDataAccess = new SjukraDAC(_databaseConnectionString);
                sjukraDataAccess.CreateCompensationRequest(claim, true);
            }
            else
            {
                // Not successful
                var ex = new SjukraClaimValidationException(response.vistaskjalResult.villulisti.Select(
                        listaSvarType => listaSvarType.villulysing + " Line: " + listaSvarType.linunumer).
                        ToList().
                        ToArray());
                // Unlike SubmitClaim, a rejected reversal first shows the error text in a modal
                // Windows Forms message box, so the call does not throw until the user dismisses
                // it.
                MessageBox.Show(ex.SjukraErrorMessage);

                throw ex;
            }
        }

        /// <summary>
        /// Serializes the claim request with XmlSerializer into a memory stream and decodes the
        /// bytes with the same encoding. UTF8Encoding(false) writes no byte-order mark, so the
        /// returned string does not start with one, and the writer uses fragment conformance.
        /// </summary>
        private string SerializeClaimRequest(TLK_reikningur claimRequest)
        {
            string serializedRequest;

            using (var memoryStream = new MemoryStream())
            {
                var settings = new XmlWriterSettings();
                settings.ConformanceLevel = ConformanceLevel.Fragment;
                settings.Encoding = new UTF8Encoding(false);

                using (XmlWriter xmlWriter = XmlWriter.Create(memoryStream, settings))
                {
                    var serializer = new XmlSerializer(claimRequest.GetType());
                    serializer.Serialize(xmlWriter, claimRequest);
                    serializedRequest = settings.Encoding.GetString(memoryStream.ToArray());
                }
            }

            return serializedRequest;
        }

        /// <summary>
        /// Same steps as SerializeClaimRequest, applied to a tlkumsokn.
        /// </summary>
        private string SerializeApplicationRequest(tlkumsokn applicationRequest)
        {
            string serializedRequest;

            using (var memoryStream = new MemoryStream())
            {
                var settings = new XmlWriterSettings();
                settings.ConformanceLevel = ConformanceLevel.Fragment;
                settings.Encoding = new UTF8Encoding(false);

                using (XmlWriter xmlWriter = XmlWriter.Create(memoryStream, settings))
                {
                    var serializer = new XmlSerializer(applicationRequest.GetType());
                    serializer.Serialize(xmlWriter, applicationRequest);
                    serializedRequest = settings.Encoding.GetString(memoryStream.ToArray());
                }
            }

            return serializedRequest;
        }

        /// <summary>
        /// Runs every check instead of stopping at the first failure, appending one line per
        /// problem, and an empty result means the claim may be sent. Each treatment that needs a
        /// tooth surface but has none adds its own line, so two such treatments add two identical
        /// lines.
        /// </summary>
        private string PerformPreSubmitValidation(SjukraClaim claim)
        {
            StringBuilder buf = new StringBuilder();
            if (string.IsNullOrEmpty(claim.BusinessName))
            {
                buf.AppendLine("BusinessName is missing.");
            }

            if (string.IsNullOrEmpty(claim.BusinessSSN))
            {
                buf.AppendLine("The organisation number of the business must be supplied.");
            }

            if (string.IsNullOrEmpty(claim.DentistName))
            {
                buf.AppendLine("The name of the dentist is missing.");
            }

            if (string.IsNullOrEmpty(claim.DentistSSN))
            {
                buf.AppendLine("The SSN number of the dentist must be supplied.");
            }

            if (string.IsNullOrEmpty(claim.PatientName))
            {
                buf.AppendLine("The name of the patient must be supplied.");
            }

            if (string.IsNullOrEmpty(claim.PatientSSN))
            {
                buf.AppendLine("The patient SSN must be supplied.");
            }

            // An empty treatment list is rejected before anything is built or sent.
            if (!claim.Treatments.Any())
            {
                buf.AppendLine("At least one treatment must be included in the compensation request.");
            }

            foreach (var sjukraTreatment in claim.Treatments)
            {
                if (this.ToothSurfaceMustBeSpecified(sjukraTreatment.SjukraTreatmentCode)
                    && string.IsNullOrEmpty(sjukraTreatment.ToothSurface))
                {
                    buf.AppendLine("The specified treatment needs to specify a tooth surface.");
                }
            }

            return buf.ToString();
        }

        /// <summary>
        /// Checks the same party fields as the claim overload, but instead of treatments it
        /// requires every attachment to carry its bytes. Grid rows and type-specific sections are
        /// not checked.
        /// </summary>
        private string PerformPreSubmitValidation(SjukraApplication application)
        {
            StringBuilder buf = new StringBuilder();
            if (string.IsNullOrEmpty(application.BusinessName))
            {
                buf.AppendLine("BusinessName is missing.");
            }

            if (string.IsNullOrEmpty(application.BusinessSSN))
            {
                buf.AppendLine("The organisation number of the business must be supplied.");
            }

            if (string.IsNullOrEmpty(application.DentistName))
            {
                buf.AppendLine("The name of the dentist is missing.");
            }

            if (string.IsNullOrEmpty(application.DentistSSN))
            {
                buf.AppendLine("The SSN number of the dentist must be supplied.");
            }

            if (string.IsNullOrEmpty(application.PatientName))
            {
                buf.AppendLine("The name of the patient must be supplied.");
            }

            if (string.IsNullOrEmpty(application.PatientSSN))
            {
                buf.AppendLine("The patient SSN must be supplied.");
            }

            foreach (var attachment in application.SjukraFiles)
            {
                if (attachment.FileItemBytes == null)
                {
                    buf.AppendLine("An attached file is missing the source data (bytes).");
                }
            }

            return buf.ToString();
        }

        /// <summary>
        /// Decides by exact string match against a fixed list of treatment codes. Any other value,
        /// including null or a code with extra spaces, falls to default and needs no tooth surface.
        /// </summary>
        private bool ToothSurfaceMustBeSpecified(string treatmentCode)
        {
            switch (treatmentCode)
            {
                case "115":
                case "116":
                case "117":
                case "201":
                case "212":
                case "213":
                case "214":
                case "231":
                case "232":
                case "233":
                case "235":
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Maps each SjukraTreatment to a gjaldlidafaersla, numbering from 1 with invariant-culture
        /// strings. The counter advances for every treatment, but only treatments with a
        /// CompensationCategory are added, so numbers can skip: with three treatments where the
        /// second has no category, the array holds entries "1" and "3". With reversal true, values
        /// are negated on the source objects before copying, including on treatments that are then
        /// left out.
        /// </summary>
        private gjaldlidafaersla[] CreateCompensationRequestTreatments(IEnumerable<SjukraTreatment> treatments, bool reversal = false)
        {
            List<gjaldlidafaersla> requestTreatments = new List<gjaldlidafaersla>();
            int treatmentCount = 1;
            foreach (SjukraTreatment sjukraTreatment in treatments)
            {
                //Negative numbers for reversal
                if (reversal)
                {
                    NegateTreatmentValues(sjukraTreatment);
                }

                gjaldlidafaersla gjaldaFaersla = new gjaldlidafaersla();

                //Create a running number here
                gjaldaFaersla.flotur = "1";
                gjaldaFaersla.numer_gjaldlidafaerslu = treatmentCount.ToString(_integerFormat);
                treatmentCount++;
                gjaldaFaersla.dags_verks = sjukraTreatment.TreatmentDate;
                // Amounts are copied after any negation, so a reversed compensation of 5000 is
                // written as "-5000".
                gjaldaFaersla.endurgreidsla_si = sjukraTreatment.RequestedCompensation.ToString(_integerFormat);
                gjaldaFaersla.endurgreidsluhlutfall_si = sjukraTreatment.CompensationPercentage.ToString(_integerFormat);
                gjaldaFaersla.fjoldi = sjukraTreatment.Count.ToString(_integerFormat);
                gjaldaFaersla.flotur = sjukraTreatment.ToothSurface;
                gjaldaFaersla.adgerdarnumer = sjukraTreatment.DentistTreatmentCode;
                gjaldaFaersla.gjaldlidur = sjukraTreatment.SjukraTreatmentCode;
                gjaldaFaersla.gjaldskrarverd_si = sjukraTreatment.SjukraReferencePrice.ToString(_integerFormat);
                // A null treatment name is sent as an empty string.
                gjaldaFaersla.heiti_gjaldlidar = sjukraTreatment.SjukraTreatmentName ?? "";
                if (sjukraTreatment.CompensationCategory.HasValue)
                {
                    gjaldaFaersla.stada_sjuklings_kodi = sjukraTreatment.CompensationCategory.Value.ToString();
                    gjaldaFaersla.svaedi = sjukraTreatment.ToothNumber;
                    gjaldaFaersla.verd_laeknis = sjukraTreatment.TotalTreatmentPrice.ToString(_integerFormat);
                    requestTreatments.Add(gjaldaFaersla);
                }
            }

            return requestTreatments.ToArray();
        }

        /// <summary>
        /// Flips the sign of the four amount fields in place. Applying it twice returns the
        /// original values, which ReverseClaim relies on to undo a rejected reversal.
        /// </summary>
        private static void NegateTreatmentValues(SjukraTreatment sjukraTreatment)
        {
            sjukraTreatment.RequestedCompensation = -1 * sjukraTreatment.RequestedCompensation;
            sjukraTreatment.Count = -1 * sjukraTreatment.Count;
            sjukraTreatment.SjukraReferencePrice = -1 * sjukraTreatment.SjukraReferencePrice;
            sjukraTreatment.TotalTreatmentPrice = -1 * sjukraTreatment.TotalTreatmentPrice;
        }
    }
}
