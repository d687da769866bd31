/*
 * Wraps a generated SOAP client for the Sjukra web service. Each constructor builds the client
 * once from the business's external-service settings, and the public methods build a request
 * object, call one service operation, and return or translate the response. XMLSaveHelper saves
 * every request and response before and after each call. The ValidateTreatments methods loop over
 * treatments and call ValidateTreatementCompensation for each one. They compare the reply with
 * local values through NeedsAdjustment and NeedsNoSjukraAdjustment and sort the treatments into
 * lists the caller supplies.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.Sjukra;
using OPUS.BusinessLogic.Sjukra;
using OPUS.BusinessLogic.Helpers;
using System.ServiceModel;
using System.ServiceModel.Channels;
using OPUS.Main;
using System.Data;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Main.ExternalService;
using Tlk = OPUS.BusinessLogic.Sjukra;
using System.Windows;
using OPUS.BusinessLogic.Migrated.OPUS.General;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra {
    /// <summary>
    /// Holds one service client for the object's lifetime, so use it in a using block and let
    /// Dispose release the client.
    /// </summary>
    public class SjukraService : IDisposable {
        #region Constructors
        /// <summary>
        /// The message limit is the larger of 30 MB and the files' total size plus the 1 MB
        /// MaxMessageSize headroom. For 40 MB of files that gives 41 MB, and for 5 MB it stays at
        /// 30 MB. The same value also sets the reader quotas in CreateWebServiceClient.
        /// </summary>
        public SjukraService(int businessID, int timeoutSeconds, int totalFileSize) {
            int messageSize = Math.Max(30 * 1024 * 1024, totalFileSize + MaxMessageSize);
            var serviceClient = CreateWebServiceClient(businessID, TimeSpan.FromSeconds(timeoutSeconds), messageSize);
            _serviceClient = serviceClient;
        }

        /// <summary>
        /// Uses the plain 1 MB MaxMessageSize limit. The default of 600 seconds becomes the open,
        /// close, send and receive timeout of the custom binding.
        /// </summary>
        public SjukraService(int businessID, int timeoutSeconds = 600) {
            var serviceClient = CreateWebServiceClient(businessID, TimeSpan.FromSeconds(timeoutSeconds), MaxMessageSize);
            _serviceClient = serviceClient;
        }
        #endregion

        #region Destructors
        /// <summary>
        /// The field is typed as the service interface, so the client is disposed only when its
        /// runtime type implements IDisposable. A null client, which exists when no credentials
        /// were found, fails the same check and is skipped.
        /// </summary>
        public void Dispose() {
            var serviceClient = _serviceClient as IDisposable;
            if (serviceClient != null) {
                serviceClient.Dispose();
            }
        }
        #endregion

        #region PUBLIC PROPERTIES
        /// <summary>
        /// Only GetPatientClass sets this, when it swallows an exception. The other methods report
        /// failure by throwing, by their return value or with a message box.
        /// </summary>
        public string ErrorMessage { get; set; }

        /// <summary>
        /// Exposes the client for operations this class does not wrap. It is null when no
        /// credentials were found.
        /// </summary>
        public Tlk.ITlk ServiceClient {
            get {
                return _serviceClient;
            }
        }
        #endregion

        #region PUBLIC METHODS
        /// <summary>
        /// Wraps the claim XML in a vistaskjal request with type 201 and saves the raw XML, the
        /// wrapped request and the response. Service faults propagate to the caller.
        /// </summary>
        public vistaskjalResponse SjukraSubmitClaim(string claimRequest) {
            XMLSaveHelper.SaveXML("Sjukra_claimRequest", claimRequest);
            vistaskjalRequest tlkRequest = new vistaskjalRequest("", 201, "S", claimRequest);

            XMLSaveHelper.SaveToXML("Sjukra_vistaskjalRequest", tlkRequest);
            vistaskjalResponse response = _serviceClient.vistaskjal(tlkRequest);

            XMLSaveHelper.SaveToXML("Sjukra_vistaskjalResponse", response);
            return response;
        }

        /// <summary>
        /// Same flow as SjukraSubmitClaim but with type 200. The wrapped request and response are
        /// saved under the same names that claims use.
        /// </summary>
        public vistaskjalResponse SjukraSubmitApplication(string xmlRequest) {
            XMLSaveHelper.SaveXML("Sjukra_applicationRequest", xmlRequest);
            vistaskjalRequest tlkRequest = new vistaskjalRequest("", 200, "S", xmlRequest);
            XMLSaveHelper.SaveToXML("Sjukra_vistaskjalRequest", tlkRequest);
            vistaskjalResponse response = _serviceClient.vistaskjal(tlkRequest);

            XMLSaveHelper.SaveToXML("Sjukra_vistaskjalResponse", response);

            return response;
        }

        /// <summary>
        /// Calls profun with an empty request purely as a reachability test. Any exception, whether
        /// a fault, a timeout or a null client, yields false.
        /// </summary>
        public bool CheckSjukraConnection() {
            try {
                _serviceClient.profun(new profunRequest());
                return true;
            }
            catch (Exception) {
                return false;
            }
        }

        /// <summary>
        /// Asks greidsluthatttaka about one fixed line (code 1110, fee item 011, one unit, price
        /// 2448, current time) and returns the stada field of the reply. The whole body sits inside
        /// the try, so a blank patient number, a fault and a missing result all end the same way:
        /// ErrorMessage gets the exception text and null is returned.
        /// </summary>
        public string GetPatientClass(string socialSecurityNumber, string dentistSsn) {
            try {
                if (string.IsNullOrWhiteSpace(socialSecurityNumber)) {
                    throw new ArgumentNullException("socialSecurityNumber");
                }

                var greidsluthatttakaRequest = new greidsluthatttakaRequest() {
                    kennitala = socialSecurityNumber,
                    kennitalalaeknis = dentistSsn,
                    sendandi = "",
                    dagsetning = DateTime.Now,
                    adgerdarnumer = "1110",
                    gjaldlidur = "011",
                    fjoldi = 1,
                    flotur = "",
                    svaedi = "",
                    verdlaeknis = 2448,
                };
                XMLSaveHelper.SaveToXML("Sjukra_greidsluthatttakaRequest", greidsluthatttakaRequest);
                greidsluthatttakaResponse response = _serviceClient.greidsluthatttaka(greidsluthatttakaRequest);
                XMLSaveHelper.SaveToXML("Sjukra_greidsluthatttakaResponse", response);
                return response.greidsluthatttakaResult.stada;
            }
            catch (Exception ex) {
                this.ErrorMessage = ex.Message;
                return null;
            }
        }

        /// <summary>
        /// Maps one treatment onto a greidsluthatttaka request and turns the reply into a
        /// SjukraValidationResult. Faults are not caught here, so the ValidateTreatments callers
        /// can handle FaultException themselves.
        /// </summary>
        public SjukraValidationResult ValidateTreatementCompensation(SjukraTreatment sjukraTreatment) {
            if (sjukraTreatment == null) {
                throw new ArgumentNullException("sjukraTreatment");
            }

            var greidsluthatttakaRequest = new greidsluthatttakaRequest() {
                kennitala = sjukraTreatment.PatientSsn,
                kennitalalaeknis = sjukraTreatment.DentistSsn,
                sendandi = "",
                dagsetning = sjukraTreatment.TreatmentDate,
                adgerdarnumer = sjukraTreatment.DentistTreatmentCode,
                gjaldlidur = sjukraTreatment.SjukraTreatmentCode,
                fjoldi = sjukraTreatment.Count,
                flotur = sjukraTreatment.ToothSurface,
                svaedi = sjukraTreatment.ToothNumber,
                verdlaeknis = sjukraTreatment.TotalTreatmentPrice,
            };
            XMLSaveHelper.SaveToXML("Sjukra_greidsluthatttakaRequest", greidsluthatttakaRequest);
            greidsluthatttakaResponse response = _serviceClient.greidsluthatttaka(greidsluthatttakaRequest);
            XMLSaveHelper.SaveToXML("Sjukra_greidsluthatttakaResponse", response);
            Greidsluthatttaka greidsluthatttaka = response.greidsluthatttakaResult;

            // A treatment counts as approved only when sjukratryggdur is exactly 1.
            bool isSjukraTreamentApproved = greidsluthatttaka.sjukratryggdur == 1;

            // The stada field fills both CompensationGroupForTreatment and PatientClass.
            // CompensationAdjustmentNeeded compares the local requested amount with
            // greidsluthatttakasi: 4000 requested against 3500 returned gives true.
            return new SjukraValidationResult() {
                ApprovedAmount = greidsluthatttaka.greidsluthatttakasi,
                ApprovalTreatmentPrice = greidsluthatttaka.greidsluthatttokuverd,
                CompenstaionMotivation = greidsluthatttaka.skyringutreikninga,
                CompensationGroupForTreatment = greidsluthatttaka.stada,
                IsApproved = isSjukraTreamentApproved,
                SpecialistReimbursement = greidsluthatttaka.alag,
                CompensationAdjustmentNeeded = (sjukraTreatment.RequestedCompensation != greidsluthatttaka.greidsluthatttakasi),
                RecordId = sjukraTreatment.RecordId,
                PatientClass = greidsluthatttaka.stada,
                CompensationPercentage = greidsluthatttaka.endurgrhlutfallsi,
            };
        }

        /// <summary>
        /// Fetches the fagreidsluyfirlit overview between the two dates. Request and response are
        /// saved, and faults propagate.
        /// </summary>
        public fagreidsluyfirlitResponse GetPaymentOverView(DateTime fromDate, DateTime toDate) {
            fagreidsluyfirlitRequest request = new fagreidsluyfirlitRequest("", "TLK", fromDate, toDate);
            XMLSaveHelper.SaveToXML("Sjukra_fagreidsluyfirlitRequest", request);
            fagreidsluyfirlitResponse response = _serviceClient.fagreidsluyfirlit(request);
            XMLSaveHelper.SaveToXML("Sjukra_fagreidsluyfirlitResponse", response);
            return response;
        }

        /// <summary>
        /// Fetches the fagreidsluskjal result for one radnumer. It follows the same pattern as
        /// GetSjukraPayment and differs only in the operation called.
        /// </summary>
        public fagreidsluskjalResponse GetSjukraPaymentPDF(int radnumer) {
            fagreidsluskjalRequest request = new fagreidsluskjalRequest("", radnumer);
            XMLSaveHelper.SaveToXML("Sjukra_fagreidsluskjalRequest", request);
            fagreidsluskjalResponse response = _serviceClient.fagreidsluskjal(request);
            XMLSaveHelper.SaveToXML("Sjukra_fagreidsluskjalResponse", response);

            return response;
        }

        public faskjolgreidsluResponse GetSjukraPayment(int radnumer) {
            faskjolgreidsluRequest request = new faskjolgreidsluRequest("", radnumer);
            XMLSaveHelper.SaveToXML("Sjukra_faskjolgreidsluRequest", request);
            faskjolgreidsluResponse response = _serviceClient.faskjolgreidslu(request);
            XMLSaveHelper.SaveToXML("Sjukra_faskjolgreidsluResponse", response);
            return response;
        }

        /// <summary>
        /// Queries saekjastoduumsoknarlina for the given id. Request and response are saved, and
        /// faults propagate.
        /// </summary>
        public saekjastoduumsoknarlinaResponse GetApplicationStatus(int sjukraID) {
            saekjastoduumsoknarlinaRequest request = new saekjastoduumsoknarlinaRequest("", sjukraID);

            XMLSaveHelper.SaveToXML("Sjukra_saekjastoduumsoknarlinaRequest", request);
            saekjastoduumsoknarlinaResponse response = _serviceClient.saekjastoduumsoknarlina(request);
            XMLSaveHelper.SaveToXML("Sjukra_saekjastoduumsoknarlinaResponse", response);
            return response;
        }
        /// <summary>
        /// Treatments whose CanBeTreatmentBeCompensated is false are skipped. A zero-approved EALM
        /// treatment goes only to noSjukraList. A mismatch is corrected and added to
        /// invalidTreatmentList, and every other compensable treatment goes to
        /// icelandInvoicedTreatments. The first FaultException shows a message box and returns
        /// false, and the lists keep whatever earlier iterations added. Other exceptions propagate
        /// to the caller.
        /// </summary>
        public bool ValidateTreatments(IEnumerable<SjukraTreatment> allSelectedTreatments, List<SjukraValidationResult> noSjukraList, List<SjukraValidationResult> invalidTreatmentList, List<SjukraTreatment> icelandInvoicedTreatments) {
            foreach (SjukraTreatment sjukraTreatment in allSelectedTreatments) {
                try {
                    if (sjukraTreatment.CanBeTreatmentBeCompensated) {
                        SjukraValidationResult sjukraValidationResult = ValidateTreatementCompensation(sjukraTreatment);

                        // Service is changing the compensation percentage and sjukraref price when nosjukra!
                        // This updates the object to reflect that change
                        sjukraTreatment.CompensationPercentage = sjukraValidationResult.CompensationPercentage;
                        sjukraTreatment.SjukraReferencePrice = sjukraValidationResult.ApprovalTreatmentPrice;

                        // Check to see if it's nosjukra, if so it doesn't matter what happens since it's not reported and all should be 0
                        if (NeedsNoSjukraAdjustment(sjukraValidationResult, sjukraTreatment)) {
                            // The result is added to the list before its PatientClass is
                            // overwritten. The list holds the same object, so the entry there also
                            // reads NOSJUKRA.
                            noSjukraList.Add(sjukraValidationResult);
                            sjukraValidationResult.PatientClass = PatientClassIs.NOSJUKRA.ToString();
                        }
                        else {
                            // The reference price was just copied from the reply, so only the
                            // amount, the class and CompensationAdjustmentNeeded can trigger here.
                            // The returned class text is parsed into PatientClassIs, and a text
                            // with no matching member throws ArgumentException, which the
                            // FaultException handler does not catch.
                            if (NeedsAdjustment(sjukraValidationResult, sjukraTreatment)) {
                                invalidTreatmentList.Add(sjukraValidationResult);

                                //Change compensation + category to what it should be
                                sjukraTreatment.CompensationCategory = (PatientClassIs)Enum.Parse(typeof(PatientClassIs), sjukraValidationResult.PatientClass);
                                sjukraTreatment.RequestedCompensation = sjukraValidationResult.ApprovedAmount;
                            }
                            // Corrected and unchanged treatments alike are invoiced; only the
                            // noSjukra case stays out of this list.
                            icelandInvoicedTreatments.Add(sjukraTreatment);
                        }
                    }
                }
                catch (FaultException exception) {
                    ShowException(exception);
                    return false;
                }                
            }
            return true;
        }

        /// <summary>
        /// Validates register range from sjukra web service and checks if there is a difference between our treatment compensation
        /// allocation and Sjukra's treatment compensation alocation.
        /// </summary>
        /// <param name="allSelectedTreatments">All selected treatments</param>
        /// <param name="invalidTreatmentList">Invalid treatment allocation compensation list.</param>
        /// <param name="icelandInvoicedTreatments">Allowable treatments to compensate.</param>
        /// <returns>If Communication with Sjukra was successful, return true.</returns>
        public bool ValidateTreatments(IEnumerable<SjukraTreatment> allSelectedTreatments, List<SjukraValidationResult> invalidTreatmentList, List<SjukraTreatment> icelandInvoicedTreatments) {
            // Same loop as the overload above but without the noSjukra split. A zero-approved EALM
            // treatment is therefore treated like any other mismatch and is invoiced.
            foreach (SjukraTreatment sjukraTreatment in allSelectedTreatments) {
                try {
                    if (sjukraTreatment.CanBeTreatmentBeCompensated) {
                        SjukraValidationResult sjukraValidationResult = ValidateTreatementCompensation(sjukraTreatment);

                        // Service is changing the compensation percentage and sjukraref price when nosjukra!
                        // This updates the object to reflect that change
                        sjukraTreatment.CompensationPercentage = sjukraValidationResult.CompensationPercentage;
                        sjukraTreatment.SjukraReferencePrice = sjukraValidationResult.ApprovalTreatmentPrice;

                        // As above, the reference price was just overwritten from the reply, so
                        // the price check in NeedsAdjustment finds no difference here.
                        if (NeedsAdjustment(sjukraValidationResult, sjukraTreatment)) {
                            invalidTreatmentList.Add(sjukraValidationResult);

                            //Change compensation + category to what it should be
                            sjukraTreatment.CompensationCategory = (PatientClassIs)Enum.Parse(typeof(PatientClassIs), sjukraValidationResult.PatientClass);
                            sjukraTreatment.RequestedCompensation = sjukraValidationResult.ApprovedAmount;
                        }
                        icelandInvoicedTreatments.Add(sjukraTreatment);
                    }
                }
                catch (FaultException exception) {
                    ShowException(exception);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Shows a modal WPF warning containing the fault text. The call blocks until the user
        /// closes the box, and only then does the validation method return false.
        /// </summary>
        private void ShowException(FaultException ex) {
            var message = String.Format("The following message was received: {0} \n\nPlease contact Rallavik support for more information.", ex.Message);
            var title = "An exception happened when contacting Sjukra:";
            MessageBox.Show(message, title, MessageBoxButton.OK, MessageBoxImage.Warning);
        }

        /// <summary>
        /// Checks treatments and collects mismatches but changes nothing on them. Percentage,
        /// reference price, category and amount stay as loaded, and every compensable treatment is
        /// added to icelandInvoicedTreatments. Because nothing is overwritten first, the
        /// reference-price check in NeedsAdjustment compares the loaded value here.
        /// </summary>
        public bool ValidateTreatmentsRestore(IEnumerable<SjukraTreatment> allSelectedTreatments, List<SjukraValidationResult> invalidTreatmentList, List<SjukraTreatment> icelandInvoicedTreatments) {
            foreach (SjukraTreatment sjukraTreatment in allSelectedTreatments) {
                try {
                    if (sjukraTreatment.CanBeTreatmentBeCompensated) {
                        SjukraValidationResult sjukraValidationResult = ValidateTreatementCompensation(sjukraTreatment);

                        if (NeedsAdjustment(sjukraValidationResult, sjukraTreatment))
                        {
                            invalidTreatmentList.Add(sjukraValidationResult);
                        }

                        icelandInvoicedTreatments.Add(sjukraTreatment);
                    }
                }
                catch (FaultException exception) {
                    ShowException(exception);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// The checks run in order and stop at the first difference: the approved amount, then the
        /// patient class as text, then the approved price against the reference price. A null
        /// category becomes an empty string, which differs from any class text the service returns.
        /// The final fallback repeats the amount comparison made when the result was built.
        /// </summary>
        private bool NeedsAdjustment(SjukraValidationResult validationResult, SjukraTreatment validatedTreatment) {
            //We check if the allowed amount from Sjukra is different to the current treatment compensation amount
            //Check if the patient class is different to the treatment patient class
            //Check if the approved treatment price from Sjukra is different to the current treatment reference price

            if (validationResult.ApprovedAmount != validatedTreatment.RequestedCompensation) {
                return true;
            }

            if (validationResult.PatientClass != validatedTreatment.CompensationCategory.ToString()) {
                return true;
            }

            if (validationResult.ApprovalTreatmentPrice != validatedTreatment.SjukraReferencePrice) {
                return true;
            }

            return validationResult.CompensationAdjustmentNeeded;
        }

        /// <summary>
        /// Returns true only when the service approved 0 and the local category is EALM. A null
        /// category gives an empty string and so returns false. ApprovedAmount 0 with category
        /// BARN, for example, returns false and goes on to NeedsAdjustment.
        /// </summary>
        private bool NeedsNoSjukraAdjustment(SjukraValidationResult validationResult, SjukraTreatment validatedTreatment) {
            if (validationResult.ApprovedAmount == 0) {
                if (PatientClassIs.EALM.ToString() == validatedTreatment.CompensationCategory.ToString()) {
                    return true;
                }
            }
            return false;
        }
        #endregion

        #region PRIVATE METHODS
        /// <summary>
        /// Steps run in this order: a BasicHttpBinding carries the security mode and size limits,
        /// and the business's external-service record supplies the credentials and address. The
        /// client is then created on that binding, and its binding elements are rebuilt into a
        /// CustomBinding. When the user name or password comes back empty, no client is made and
        /// null is returned.
        /// </summary>
        private static Tlk.ITlk CreateWebServiceClient(int businessID, TimeSpan timeout, int messageSize) {
            var sjukraBinding = new BasicHttpBinding() {
                Security = GenerateSecurityConfiguration(),
                MaxReceivedMessageSize = messageSize
            };
            // The reader quotas are raised to the same size as MaxReceivedMessageSize, so large
            // string content in a reply is not refused before the message limit is reached.
            sjukraBinding.ReaderQuotas.MaxStringContentLength = messageSize;
            sjukraBinding.ReaderQuotas.MaxBytesPerRead = messageSize;

            ExternalServiceFetcher externalServiceFetcher = new ExternalServiceFetcher();
            string sjukraUserName = "";
            string sjukraPassword = "";
            string serverAddress = "";
            System.Collections.Hashtable parameters = new System.Collections.Hashtable();
            bool errorOccuredInExternalServiceCall = false;
            bool presentDialogAboutMissingExternalService = false;

            // Loads the business's dental-treatment external services. This DataSet and the locals
            // above go to GetDetailsForExternalService by ref, and the user name, password and
            // address read afterwards are the values that call leaves in them.
            DataSet ds = externalServiceFetcher.GetExternalServices(ExternalServiceValidFor.dentaltreatments, businessID);

            ExternalServiceImplemenatation.GetDetailsForExternalService(
                ExternalServiceImplemenatation.ExternalServiceTypeID.sjukra_Iceland,
                ExternalServiceValidFor.dentaltreatments,
                -1,
                ref sjukraUserName,
                ref sjukraPassword,
                ref errorOccuredInExternalServiceCall,
                ref serverAddress,
                ref parameters,
                ref ds,
                ref presentDialogAboutMissingExternalService);
            if (sjukraUserName == "" || sjukraPassword == "") return null;

            var remoteAddress = new EndpointAddress(serverAddress);

            var serviceClient = new Tlk.TlkClient(sjukraBinding, remoteAddress);

            // The timestamp switch lives on the security binding element, so the binding's
            // elements are copied, IncludeTimestamp is turned off there, and the copy becomes a
            // CustomBinding.
            var endpointbindingelements = serviceClient.Endpoint.Binding.CreateBindingElements();
            var securityElement = endpointbindingelements.Find<System.ServiceModel.Channels.SecurityBindingElement>();
            securityElement.IncludeTimestamp = false;

            var endpoint = serviceClient.Endpoint;

            // The timeouts are set on this custom binding because it replaces the basic one on the
            // endpoint.
            var customBinding = new CustomBinding(endpointbindingelements) {
                CloseTimeout = timeout,
                OpenTimeout = timeout,
                ReceiveTimeout = timeout,
                SendTimeout = timeout,
            };

            // The binding is swapped before the client is returned, so the first call already
            // opens its channel with the custom binding.
            endpoint.Binding = customBinding;

            serviceClient.ClientCredentials.UserName.UserName = sjukraUserName;
            serviceClient.ClientCredentials.UserName.Password = sjukraPassword;

            return serviceClient;
        }

        /// <summary>
        /// In TransportWithMessageCredential mode HTTPS secures the transport, while the user name
        /// and password set on ClientCredentials travel in the SOAP message.
        /// </summary>
        private static BasicHttpSecurity GenerateSecurityConfiguration() {
            var securityConfiguration = new BasicHttpSecurity() {
                Mode = BasicHttpSecurityMode.TransportWithMessageCredential,
                Message = new BasicHttpMessageSecurity() {
                    ClientCredentialType = BasicHttpMessageCredentialType.UserName,
                },
                Transport = new HttpTransportSecurity() {
                    ClientCredentialType = HttpClientCredentialType.Basic,
                    ProxyCredentialType = HttpProxyCredentialType.None,
                    Realm = "",
                }
            };
            return securityConfiguration;
        }
        #endregion

        #region INTERNAL PROPERTIES
        #endregion

        #region PRIVATE FIELDS
        private const string SjukraTestServerAdress = "https://huld.sjukra.is/p/tlk/";
        private const string SjukraProductionServerAdress = "https://huld.sjukra.is/tlk/";
        /// <summary>
        /// Serves as the limit for the default constructor and as the headroom added to the file
        /// size in the three-argument constructor.
        /// </summary>
        private const int MaxMessageSize = 1 * 1024 * 1024; //1 MB

        /// <summary>
        /// Created once in the constructor and shared by every call; null when no credentials were
        /// found.
        /// </summary>
        private readonly Tlk.ITlk _serviceClient;
        #endregion
    }

}
