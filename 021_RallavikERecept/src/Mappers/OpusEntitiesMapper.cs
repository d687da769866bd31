/*
 * Translates e-prescription service replies and their parsed records into OPUS business entities:
 * prescriptions, notifications with their patients, read responses, CAVE entries and update
 * timestamps. The response mappers copy the error fields, convert the return code, and then run
 * each contained record through the matching per-record mapper. MapToPrescription does most of the
 * work. Besides copying fields, it decodes the UTF-8 XML embedded in the prescription's item,
 * walks its Forskrivning elements, and builds one display string in Item from labelled parts
 * joined with " | ". The class is static and has no fields, so each call depends only on its
 * arguments.
 */
using Rallavik.ERecept.EreceptEntities;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Entities;
using System;
using System.Collections.Generic;
using System.Xml;
using System.Linq;

namespace Rallavik.ERecept.Mappers
{
    public static class OpusEntitiesMapper
    {
        /// <summary>
        /// Builds a Prescription from one Resept in three stages. Plain fields are copied first.
        /// Next, the item is decoded as embedded XML, either a product group (Handelsvare) or a
        /// medication (Legemiddel), and the pieces found are gathered into allDoses. Last, the card
        /// dose, the discontinuation data and the combined Item text are set. When
        /// excludeInDialogue is true, the package and reiteration parts are dropped from the text
        /// and everything else is unchanged.
        /// </summary>
        public static Prescription MapToPrescription(Resept pPrescription, bool excludeInDialogue)
        {
            var prescription = new Prescription();

            prescription.RegisteredBy = pPrescription.RegistrertAv;
            prescription.ResponsibleCareTaker = pPrescription.AnsvarligLege;
            prescription.Id = pPrescription.ForskrivningsId;
            prescription.PreviousReseptId = pPrescription.ForrigeForskrivningsId;

            if (pPrescription.Forskriver != null)
            {
                // A null, empty or whitespace user name becomes an empty string. When there is no
                // Forskriver at all, Prescriber is left as the new object has it.
                prescription.Prescriber = string.IsNullOrWhiteSpace(pPrescription.Forskriver.BrukerNavn) ? "" : pPrescription.Forskriver.BrukerNavn;
            }

            // The signer gets the same normalisation: a null or whitespace SignertAv is stored as
            // an empty string.
            prescription.ApprovedBy = string.IsNullOrWhiteSpace(pPrescription.SignertAv) ? "" : pPrescription.SignertAv;
            prescription.PrescribingDate = pPrescription.ForskrivningsDato;
            prescription.InstitutingDate = pPrescription.InstitueringsDato;
            prescription.InstitutedBy = pPrescription.InstituertAv;

            // Each cast is null unless Item is of that type, and the non-null one selects how the
            // embedded XML is read. If Item is neither type, no XML is parsed, and Item ends up
            // holding only what the discontinuation step adds.
            var productGroup = pPrescription.Item as ReseptDokHandelsvare;
            var medication = pPrescription.Item as ReseptDokLegemiddel;
            // item holds the product-group text. For medications it stays empty, and the joined
            // allDoses text is appended to it at the end.
            string item = "";
            string value = null;
            // Stays Medication unless the product-group branch runs, which includes the case where
            // Item is neither kind.
            EPrescriptionType prescriptionType = EPrescriptionType.Medication;
            // After the medication loop, dose holds the simple dosage text of the last
            // Forskrivning processed. It is the fallback for CardDose.
            string dose = "";
            List<string> allDoses;

            if (productGroup != null)
            {
                var productGroupItem = pPrescription.Item as ReseptDokHandelsvare;
                // The item carries its XML as a byte array, which is decoded as UTF-8 before
                // parsing.
                value = System.Text.Encoding.UTF8.GetString(productGroupItem.Value, 0, productGroupItem.Value.Length);
                XmlDocument xmlDocumentdoc = new XmlDocument();
                // With no resolver set, LoadXml does not fetch external DTDs or entities that the
                // embedded document refers to.
                xmlDocumentdoc.XmlResolver = null;
                xmlDocumentdoc.LoadXml(value);

                string prodGroup = "";
                string guidance = "";

                if (xmlDocumentdoc.GetElementsByTagName("ProdGruppe") != null &&
                    xmlDocumentdoc.GetElementsByTagName("ProdGruppe").Count > 0)
                {
                    // Only the first ProdGruppe counts. Its DN and V attributes are combined, so
                    // DN "A" and V "7" give "A (7)". Both attributes must exist, because InnerText
                    // is read on each without a check.
                    prodGroup = xmlDocumentdoc.GetElementsByTagName("ProdGruppe")[0].Attributes["DN"].InnerText + " (" + xmlDocumentdoc.GetElementsByTagName("ProdGruppe")[0].Attributes["V"].InnerText + ")";
                }

                if (xmlDocumentdoc.GetElementsByTagName("Bruksveiledning") != null &&
                    xmlDocumentdoc.GetElementsByTagName("Bruksveiledning").Count > 0)
                {
                    guidance = xmlDocumentdoc.GetElementsByTagName("Bruksveiledning")[0].InnerText;
                }

                // The product text ends with a carriage return and line feed, so any joined
                // allDoses text, such as a discontinuation date, starts on the next line. Example:
                // "Produktgruppe: A (7), Bruksveiledning: G" followed by the line break.
                item = $"Produktgruppe: {prodGroup}, Bruksveiledning: {guidance}" + "\r\n";
                prescriptionType = EPrescriptionType.Product;
            }
            // Created for both item kinds, because the discontinuation step below appends to it
            // whatever the item type.
            allDoses = new List<string>();
            if (medication != null)
            {
                var medicationItem = pPrescription.Item as ReseptDokLegemiddel;
                // Uses the same UTF-8 decoding and the same null resolver as the product-group
                // branch.
                value = System.Text.Encoding.UTF8.GetString(medicationItem.Value, 0, medicationItem.Value.Length);
                XmlDocument xmlDocumentdoc = new XmlDocument();
                xmlDocumentdoc.XmlResolver = null;
                xmlDocumentdoc.LoadXml(value);

                string quantity = "";
                if (xmlDocumentdoc.GetElementsByTagName("Antall") != null &&
                    xmlDocumentdoc.GetElementsByTagName("Antall").Count > 0)
                {
                    // Antall and Reiterasjon are each read once, from the first match anywhere in
                    // the document, and the same values are reused for every Forskrivning below.
                    quantity = xmlDocumentdoc.GetElementsByTagName("Antall")[0].InnerText;
                }

                string iterations = "";
                if (xmlDocumentdoc.GetElementsByTagName("Reiterasjon") != null &&
                    xmlDocumentdoc.GetElementsByTagName("Reiterasjon").Count > 0)
                {
                    iterations = xmlDocumentdoc.GetElementsByTagName("Reiterasjon")[0].InnerText;
                }


                // Each Forskrivning element is handled in turn, and its labelled parts are
                // appended to the shared allDoses list. Two prescriptions in one document
                // therefore appear one after the other in the final text.
                XmlNodeList nodes = xmlDocumentdoc.GetElementsByTagName("Forskrivning");
                
                foreach (XmlNode node in nodes)
                {
                    // These four values are reset for each Forskrivning. The blocks below are
                    // tried in a fixed order: Legemiddelpakning, LegemiddelVirkestoff,
                    // Legemiddelblanding, LegemiddelMerkevare, then LegemiddelUtenMt. Each block
                    // fills a value only while it is still blank, so the first block that supplies
                    // a value decides it.
                    var content = "";
                    var nameOrderAndforme = "";
                    var dssn = "";
                    var pakningsInfo = "";

                    // Usage and UsageArea are stored on prescription rather than per node. A later
                    // Forskrivning without Bruk therefore keeps and reports the value from an
                    // earlier one. The DN attribute is checked before it is read.
                    if (node["Bruk"] != null && node["Bruk"].Attributes.GetNamedItem("DN") != null)
                    {
                        prescription.Usage = node["Bruk"].Attributes["DN"].InnerText;
                    }

                    if (node["Bruksomrade"] != null)
                    {
                        prescription.UsageArea = node["Bruksomrade"].InnerText;
                    }

                    // The string indexer returns the first direct child element with that name, or
                    // null. These lookups therefore search only one level under the Forskrivning.
                    var goodsInfo = node["Legemiddelpakning"];
                    var activesubstance = node["LegemiddelVirkestoff"];

                    if (goodsInfo != null)
                    {
                        if (string.IsNullOrWhiteSpace(pakningsInfo))
                        {
                            XmlNodeList packinList = goodsInfo.GetElementsByTagName("PakningsinfoResept");
                            List<PakningsinfoResept> packin = new List<PakningsinfoResept>();
                            if (packinList != null)
                            {
                                

                                // Each PakningsinfoResept element must contain a Pakningsstr and
                                // an EnhetPakning with a DN attribute, because the first of each
                                // is read without a check.
                                foreach (XmlElement element in packinList)
                                {
                                    PakningsinfoResept packInfo = new PakningsinfoResept();
                                    packInfo.Pakningsstr = element.GetElementsByTagName("Pakningsstr")[0].InnerText;
                                    packInfo.EnhetPakning_DN = element.GetElementsByTagName("EnhetPakning")[0].Attributes["DN"].InnerText;
                                    packin.Add(packInfo);
                                }

                                foreach(PakningsinfoResept pakning in packin)
                                {
                                    // Every package line repeats the single Antall value. With
                                    // Antall "2" and two packages, 100 tablett and 30 ml, the text
                                    // becomes "2 x 100 tablett, 2 x 30 ml, " before trimming.
                                    pakningsInfo += quantity.ToString() + " x " + pakning.Pakningsstr + " " + pakning.EnhetPakning_DN + ", ";
                                }

                                // Removes the trailing ", " after the last entry. With no packages
                                // the string is empty and is left as it is.
                                if (pakningsInfo.Length > 2)
                                {
                                    pakningsInfo = pakningsInfo.Remove(pakningsInfo.Length - 2);
                                }
                            }
                        }

                        if (string.IsNullOrWhiteSpace(nameOrderAndforme))
                        {
                            if (goodsInfo.GetElementsByTagName("NavnFormStyrke") != null && goodsInfo.GetElementsByTagName("NavnFormStyrke").Count > 0)
                            {
                                nameOrderAndforme = goodsInfo.GetElementsByTagName("NavnFormStyrke")[0].InnerText;
                            }
                        }

                        if (string.IsNullOrWhiteSpace(dssn))
                        {
                            // DosVeiledEnkel is read from the Forskrivning itself, not from inside
                            // the package element. Every block below reads dssn from this same
                            // source.
                            if (node["DosVeiledEnkel"] != null)
                            {
                                dssn = node["DosVeiledEnkel"].InnerText;
                            }
                        }
                    }

                    // In this block and the ones that follow, the amount comes from the first
                    // Mengde in the whole document, not from this node. With Antall "3", V "250"
                    // and U "ml" the text is "3 x 250 ml"; without Antall it is "250 ml". That
                    // Mengde must carry both V and U.
                    if(activesubstance != null)
                    {
                        if (string.IsNullOrWhiteSpace(pakningsInfo))
                        {
                            if (xmlDocumentdoc.GetElementsByTagName("Mengde") != null &&
                                xmlDocumentdoc.GetElementsByTagName("Mengde").Count > 0)
                            {
                                pakningsInfo = !string.IsNullOrWhiteSpace(quantity) ? quantity + " x " : "";
                                pakningsInfo += xmlDocumentdoc.GetElementsByTagName("Mengde")[0].Attributes["V"].InnerText;

                                pakningsInfo += " " + xmlDocumentdoc.GetElementsByTagName("Mengde")[0].Attributes["U"].InnerText;
                            }
                        }

                        if (string.IsNullOrWhiteSpace(nameOrderAndforme))
                        {
                            if (activesubstance.GetElementsByTagName("NavnFormStyrke") != null && activesubstance.GetElementsByTagName("NavnFormStyrke").Count > 0)
                            {
                                nameOrderAndforme = activesubstance.GetElementsByTagName("NavnFormStyrke")[0].InnerText;
                            }

                        }

                        if (string.IsNullOrWhiteSpace(dssn))
                        {
                            if (node["DosVeiledEnkel"] != null)
                            {
                                dssn = node["DosVeiledEnkel"].InnerText;
                            }
                        }
                    }

                    // A mixture also contributes preparation notes: the text of the first TilbOppl
                    // becomes content, which is shown as Tilberedelsesopplysninger.
                    var mixedMedication = node["Legemiddelblanding"];
                    if (mixedMedication != null)
                    {
                        var medicationsOfMedicationMixture = mixedMedication.GetElementsByTagName("BestanddelLegemiddel");
                        var preparationNotesList = mixedMedication.GetElementsByTagName("TilbOppl");

                        if (string.IsNullOrWhiteSpace(content) && preparationNotesList != null && preparationNotesList.Count > 0)
                        {
                            content = mixedMedication.GetElementsByTagName("TilbOppl")[0].InnerText;
                        }

                        if (string.IsNullOrWhiteSpace(pakningsInfo))
                        {
                            if (xmlDocumentdoc.GetElementsByTagName("Mengde") != null &&
                                xmlDocumentdoc.GetElementsByTagName("Mengde").Count > 0)
                            {
                                pakningsInfo = !string.IsNullOrWhiteSpace(quantity) ? quantity + " x " : "";
                                pakningsInfo += xmlDocumentdoc.GetElementsByTagName("Mengde")[0].Attributes["V"].InnerText;

                                pakningsInfo += " " + xmlDocumentdoc.GetElementsByTagName("Mengde")[0].Attributes["U"].InnerText;
                            }
                        }

                        // Each pass assigns the first Navn found anywhere under the mixture, so
                        // the result is that single name followed by ", ", which the trim below
                        // removes. With no BestanddelLegemiddel the loop does not run, and the
                        // name stays blank.
                        if (string.IsNullOrWhiteSpace(nameOrderAndforme) && medicationsOfMedicationMixture != null)
                        {
                            foreach (XmlElement med in medicationsOfMedicationMixture)
                            {
                                nameOrderAndforme = mixedMedication.GetElementsByTagName("Navn")[0].InnerText + ", ";
                            }

                            if (nameOrderAndforme.Length > 2)
                            {
                                nameOrderAndforme = nameOrderAndforme.Remove(nameOrderAndforme.Length - 2);
                            }
                        }



                        if (string.IsNullOrWhiteSpace(dssn))
                        {
                            if (node["DosVeiledEnkel"] != null)
                            {
                                dssn = node["DosVeiledEnkel"].InnerText;
                            }
                        }
                    }

                    var brandedMedication = node["LegemiddelMerkevare"];
                    if (brandedMedication != null)
                    {
                        if (string.IsNullOrWhiteSpace(pakningsInfo))
                        {
                            if (xmlDocumentdoc.GetElementsByTagName("Mengde") != null &&
                                xmlDocumentdoc.GetElementsByTagName("Mengde").Count > 0)
                            {
                                pakningsInfo = !string.IsNullOrWhiteSpace(quantity) ? quantity + " x " : "";
                                pakningsInfo += xmlDocumentdoc.GetElementsByTagName("Mengde")[0].Attributes["V"].InnerText;

                                pakningsInfo += " " + xmlDocumentdoc.GetElementsByTagName("Mengde")[0].Attributes["U"].InnerText;
                            }
                        }

                        if (string.IsNullOrWhiteSpace(nameOrderAndforme))
                        {
                            if (brandedMedication.GetElementsByTagName("NavnFormStyrke") != null &&
                                brandedMedication.GetElementsByTagName("NavnFormStyrke").Count > 0)
                            {
                                nameOrderAndforme = brandedMedication.GetElementsByTagName("NavnFormStyrke")[0].InnerText;
                            }
                        }

                        if (string.IsNullOrWhiteSpace(dssn))
                        {
                            if (node["DosVeiledEnkel"] != null)
                            {
                                dssn = node["DosVeiledEnkel"].InnerText;
                            }
                        }
                    }

                    // Unlike the blocks above, this test and its NavnFormStyrke lookup search the
                    // whole document. Once any LegemiddelUtenMt exists, this block applies to
                    // every Forskrivning, and the name it supplies is the first NavnFormStyrke in
                    // the document.
                    if (xmlDocumentdoc.GetElementsByTagName("LegemiddelUtenMt") != null &&
                            xmlDocumentdoc.GetElementsByTagName("LegemiddelUtenMt").Count > 0)
                    {
                        if (string.IsNullOrWhiteSpace(pakningsInfo))
                        {
                            if (xmlDocumentdoc.GetElementsByTagName("Mengde") != null &&
                                xmlDocumentdoc.GetElementsByTagName("Mengde").Count > 0)
                            {
                                pakningsInfo = !string.IsNullOrWhiteSpace(quantity) ? quantity + " x " : "";
                                pakningsInfo += xmlDocumentdoc.GetElementsByTagName("Mengde")[0].Attributes["V"].InnerText;

                                pakningsInfo += " " + xmlDocumentdoc.GetElementsByTagName("Mengde")[0].Attributes["U"].InnerText;
                            }
                        }

                        if (string.IsNullOrWhiteSpace(nameOrderAndforme))
                        {
                            if (xmlDocumentdoc.GetElementsByTagName("NavnFormStyrke") != null &&
                                xmlDocumentdoc.GetElementsByTagName("NavnFormStyrke").Count > 0)
                            {
                                nameOrderAndforme = xmlDocumentdoc.GetElementsByTagName("NavnFormStyrke")[0].InnerText;
                            }
                        }

                        if (string.IsNullOrWhiteSpace(dssn))
                        {
                            if (node["DosVeiledEnkel"] != null)
                            {
                                dssn = node["DosVeiledEnkel"].InnerText;
                            }
                        }
                    }

                    // Parts are appended in a fixed order: Medikament, Tilberedelsesopplysninger,
                    // Dssn, Bruk, Bruksområde, then Pakningsinfo and Reit. Blank parts are
                    // skipped, so a Forskrivning with only a name X and a dose Y adds "Medikament:
                    // X" and "Dssn: Y".
                    if (!string.IsNullOrWhiteSpace(nameOrderAndforme))
                    {
                        allDoses.Add($"Medikament: {nameOrderAndforme}");
                    }

                    if (!string.IsNullOrWhiteSpace(content))
                    {
                        allDoses.Add($"Tilberedelsesopplysninger: {content}");
                    }

                    // Overwritten on every pass, including with an empty string. After the loop it
                    // holds the dosage text of the last Forskrivning.
                    dose = dssn;

                    if (!string.IsNullOrWhiteSpace(dssn))
                    {
                        allDoses.Add($"Dssn: {dssn}");
                    }

                    if (!string.IsNullOrWhiteSpace(prescription.Usage))
                    {
                        allDoses.Add($"Bruk: {prescription.Usage}");
                    }

                    if (!string.IsNullOrWhiteSpace(prescription.UsageArea))
                    {
                        allDoses.Add($"Bruksområde: {prescription.UsageArea}");
                    }

                    // When excludeInDialogue is true, the package and reiteration texts are left
                    // out, and the other parts are still added.
                    if(!excludeInDialogue)
                    {
                        if (!string.IsNullOrWhiteSpace(pakningsInfo))
                        {
                            allDoses.Add($"Pakningsinfo: {pakningsInfo}");
                        }
                        

                        if (!string.IsNullOrWhiteSpace(iterations))
                        {
                            allDoses.Add($"Reit: {iterations}");
                        }
                    }
                }
            }

            // These fields are copied straight from the Resept, for both item kinds.
            prescription.PharmaceuticalForm = pPrescription.Legemiddelform;
            prescription.RegistrationType = RegistrationTypeConverter(pPrescription.RegistreringsType);
            prescription.Stregth = pPrescription.Styrke;
            prescription.ProductName = pPrescription.Varenavn;
            prescription.VibStatus = pPrescription.VibStatus;
            prescription.LibId = pPrescription.LibId;

            if (pPrescription.Kortdose != null)
            {
                prescription.CardDose = pPrescription.Kortdose.DN;
            }

            // Kortdose.DN takes precedence. The dosage text from the embedded XML is used only
            // when Kortdose is absent or its DN is blank. A product-group item never sets dose, so
            // it gets no fallback.
            if(string.IsNullOrWhiteSpace(prescription.CardDose) && !string.IsNullOrWhiteSpace(dose))
            {
                prescription.CardDose = dose;
            }

            // A Seponeringsdato equal to DateTime.MinValue, the default for an unset DateTime,
            // counts as no discontinuation, and none of the four fields are copied.
            if (pPrescription.SeponeringsInfomasjon != null &&
                pPrescription.SeponeringsInfomasjon.Seponeringsdato > DateTime.MinValue)
            {
                prescription.DiscontinuationDate = pPrescription.SeponeringsInfomasjon.Seponeringsdato;
                prescription.DiscontinuationReason = pPrescription.SeponeringsInfomasjon.Seponeringsgrunn;
                prescription.DiscontinuationBy = pPrescription.SeponeringsInfomasjon.SeponertAv;
                prescription.DiscontinuationDraft = pPrescription.SeponeringsInfomasjon.Kladd;
                // ToShortDateString formats with the current culture, so the appended date text
                // depends on the culture of the running thread.
                allDoses.Add($"Seponeringsdato: {prescription.DiscontinuationDate.ToShortDateString()}");
            }

            // All parts are joined with " | " and appended after item's own text. For example, a
            // medication with name X, dose Y and usage Z yields "Medikament: X | Dssn: Y | Bruk:
            // Z". An empty list adds nothing.
            item += string.Join(" | ", allDoses);
            prescription.Item = item;
            prescription.PrescriptionType = prescriptionType;
            prescription.Draft = pPrescription.Kladd;

            return prescription;
        }

        /// <summary>
        /// Pasient and its Id list must both be present. A notification counts as a patient
        /// notification when its patient has at least one identifier, and the patient is mapped
        /// either way.
        /// </summary>
        public static Notification MapToNotification(Varsling pNotification)
        {
            return new Notification
            {
                Id = pNotification.VarslingId,
                Message = pNotification.Melding,
                Sender = pNotification.Avsender,
                IsPatientNotification = pNotification.Pasient.Id.Count == 0 ? false : true,
                Patient = MapToPatient(pNotification.Pasient)
            };
        }

        /// <summary>
        /// Identifiers are picked by the display name of their type, not by its code value.
        /// </summary>
        private static EPrescriptionPatient MapToPatient(Pasient pPatient)
        {
            return new EPrescriptionPatient
            {
                FirstName = pPatient.Fornavn,
                LastName = pPatient.Etternavn,
                BirthDate = pPatient.Fodseldato,
                ActorId = MapToOpusActorId(pPatient.Id),
                Ssn = MapToSsn(pPatient.Id)
            };
        }

        /// <summary>
        /// Returns the Id of the first identifier whose TypeId.DN is exactly "Annet", or null when
        /// none matches. The comparison is ordinal and case-sensitive, and each Ident needs a
        /// non-null TypeId.
        /// </summary>
        private static string MapToOpusActorId(List<Ident> ident)
        {
            foreach (Ident id in ident)
            {
                if (id.TypeId.DN == "Annet")
                {
                    return id.Id;
                }
            }

            return null;
        }

        /// <summary>
        /// Runs the same search as MapToOpusActorId, but for the "Fødselsnummer" type. The first
        /// match wins, and null means none was found.
        /// </summary>
        private static string MapToSsn(List<Ident> ident)
        {
            foreach (Ident id in ident)
            {
                if (id.TypeId.DN == "Fødselsnummer")
                {
                    return id.Id;
                }
            }

            return null;
        }

        /// <summary>
        /// Copies the error fields, then maps each Resept in list order, passing excludeInDialogue
        /// through to each prescription's text. The Count test only skips the loop, so an empty
        /// list gives a response with no prescriptions added.
        /// </summary>
        public static ReadProductsInUseResponse MapToReadProductsInUseResponse(LesVarerIBrukSvar svar, bool excludeInDialogue)
        {
            var response = new ReadProductsInUseResponse
            {
                ErrorMessage = svar.Feilmelding,
                InternalErrorMessage = svar.InternFeilmelding,
                ReturnCode = ReturnCodeToEprescriptionErrorCodeConverter(svar.Returkode)
            };

            if (svar.Resept.Count > 0)
            {
                foreach (var res in svar.Resept)
                {
                    response.Prescriptions.Add(MapToPrescription(res, excludeInDialogue));
                }
            }
            return response;
        }

        /// <summary>
        /// Follows the same pattern as MapToReadProductsInUseResponse, mapping each Varsling in
        /// list order.
        /// </summary>
        public static ReadNotificationResponse MapToReadNotificationResponse(LesVarslingerSvar svar)
        {
            var response = new ReadNotificationResponse
            {
                ErrorMessage = svar.Feilmelding,
                InternalErrorMessage = svar.InternFeilmelding,
                ReturnCode = ReturnCodeToEprescriptionErrorCodeConverter(svar.Returkode)
            };

            if (svar.Varsling.Count > 0)
            {
                foreach (var varsling in svar.Varsling)
                {
                    response.NotificationList.Add(MapToNotification(varsling));
                }
            }
            return response;
        }

        /// <summary>
        /// RawReturnCode keeps the unconverted value. A code that the converter turns into ERP_FEIL
        /// can therefore still be told apart from a real ERP_FEIL.
        /// </summary>
        public static Response MapToResponse(typeSvar svar)
        {
            return new Response
            {
                ErrorMessage = svar.Feilmelding,
                InternalErrorMessage = svar.InternFeilmelding,
                ReturnCode = ReturnCodeToEprescriptionErrorCodeConverter(svar.Returkode),
                RawReturnCode = svar.Returkode
            };
        }
        
        /// <summary>
        /// Maps a numeric return code to the listed enum member with the same value. Null, and any
        /// code that matches none of the listed members, both come out as ERP_FEIL, the initial
        /// value.
        /// </summary>
        private static EprescriptionErrorCode ReturnCodeToEprescriptionErrorCodeConverter(int? pCode)
        {

            EprescriptionErrorCode type = EprescriptionErrorCode.ERP_FEIL;
            if (pCode != null)
            {
                switch (pCode)
                {
                    case (int)EprescriptionErrorCode.OK:
                        type = EprescriptionErrorCode.OK;
                        break;
                    case (int)EprescriptionErrorCode.AUT_FEIL:
                        type = EprescriptionErrorCode.AUT_FEIL;
                        break;
                    case (int)EprescriptionErrorCode.ATA_FEIL:
                        type = EprescriptionErrorCode.ATA_FEIL;
                        break;
                    case (int)EprescriptionErrorCode.POL_FEIL:
                        type = EprescriptionErrorCode.POL_FEIL;
                        break;
                    case (int)EprescriptionErrorCode.ERP_FEIL:
                        type = EprescriptionErrorCode.ERP_FEIL;
                        break;
                    case (int)EprescriptionErrorCode.EAA_FEIL:
                        type = EprescriptionErrorCode.EAA_FEIL;
                        break;
                    case (int)EprescriptionErrorCode.TILG_FEIL:
                        type = EprescriptionErrorCode.TILG_FEIL;
                        break;
                    case (int)EprescriptionErrorCode.TEKN_FEIL:
                        type = EprescriptionErrorCode.TEKN_FEIL;
                        break;
                    case (int)EprescriptionErrorCode.TX_FEIL:
                        type = EprescriptionErrorCode.TX_FEIL;
                        break;
                    case (int)EprescriptionErrorCode.SIK_FEIL:
                        type = EprescriptionErrorCode.SIK_FEIL;
                        break;
                    default:
                        break;
                }
            }
            return type;
        }

        /// <summary>
        /// Matches the service's registration-type text exactly and case-sensitively: "eRp" gives
        /// ERP, but "ERP" or null falls through to the enum's default member.
        /// </summary>
        private static EprescriptionRegistrationType RegistrationTypeConverter(string typeString)
        {
            EprescriptionRegistrationType type;
            switch (typeString)
            {
                case "eRp/uRp":
                    type = EprescriptionRegistrationType.ERP_URP;
                    break;
                case "eRp":
                    type = EprescriptionRegistrationType.ERP;
                    break;
                case "uRp":
                    type = EprescriptionRegistrationType.URP;
                    break;
                case "fRp":
                    type = EprescriptionRegistrationType.FRP;
                    break;
                case "tRp":
                    type = EprescriptionRegistrationType.TRP;
                    break;
                case "iRp":
                    type = EprescriptionRegistrationType.IRP;
                    break;
                case "Reg":
                    type = EprescriptionRegistrationType.REG;
                    break;
                default:
                    type = default(EprescriptionRegistrationType);
                    break;

            }

            return type;
        }

        /// <summary>
        /// LesCaveSvar is passed to MapToResponse as the common response type for its error fields,
        /// and then each CAVE entry is mapped in order. svar.CAVE is enumerated without a null
        /// test.
        /// </summary>
        internal static ReadCaveResponse MapToReadCaveResponse(LesCaveSvar svar)
        {
            var response = new ReadCaveResponse();
            response.Response = MapToResponse(svar);

            foreach (var act in svar.CAVE)
            {
                response.CaveList.Add(MapToCaveItem(act));
            }
            return response;
        }

        /// <summary>
        /// Each coded field goes through MapToCvItem or MapToCsItem, and Oppdaget goes through
        /// MapToCaveDiscovery. Reaksjon, Kilde, Sannsynlighet, Alvorlighetsgrad and Oppdaget must
        /// therefore all be present. The item is converted by MapToCaveItemType and may come back
        /// null.
        /// </summary>
        internal static CaveItem MapToCaveItem(CAVE cave)
        {
            return new CaveItem
            {
                CaveId = cave.CAVEId,
                ExcipientReaction = cave.HjelpestoffReaksjon,
                BasisForCave = cave.GrunnlagForCAVE,
                RegistrationDate = cave.RegisteringsDato,
                Signature = cave.Signatur,
                Inactive = cave.Innaktiv,
                Item = MapToCaveItemType(cave.Item),
                Reaction = MapToCvItem(cave.Reaksjon),
                Source = MapToCvItem(cave.Kilde),
                Probability = MapToCvItem(cave.Sannsynlighet),
                Severity = MapToCsItem(cave.Alvorlighetsgrad),
                Denied = cave.Avkreftet,
                Discovery = MapToCaveDiscovery(cave.Oppdaget)
            };
        }

        /// <summary>
        /// Chooses by exact runtime type, so a subclass of the three types does not match and
        /// yields null, as does any other type. item must be non-null, because GetType is called on
        /// it. All three non-null results are a CaveBrandedDrug, told apart by ItemType.
        /// </summary>
        internal static object MapToCaveItemType(object item)
        {

            if (item.GetType() == typeof(LegemiddelMerkevare))
            {
                var brandedDrug = (LegemiddelMerkevare)item;
                var result = new CaveBrandedDrug
                {
                    ItemType = EPrescriptionCaveItemType.LegemiddelMerkevare,
                    AtcCode = MapToCvItem(brandedDrug.ATCKode),
                    BrandedDrugId = brandedDrug.LegemiddelId,
                    BrandedDrugName = brandedDrug.LegemiddelNavn,
                };
                // The substance list is created only when the drug lists substances. Otherwise
                // ActiveSubstanceList keeps whatever value the new object starts with.
                if (brandedDrug.Virkestoff != null)
                {
                    result.ActiveSubstanceList = new List<ActiveSubstance>();

                    foreach (var substance in brandedDrug.Virkestoff)
                    {
                        var resultSubstance = new ActiveSubstance
                        {
                            ActiveSubstanceId = substance.VirkestoffId,
                            ActiveSubstanceName = substance.VirkestoffNavn
                        };
                        result.ActiveSubstanceList.Add(resultSubstance);

                    }
                }
                return result;

            }
            else if (item.GetType() == typeof(Virkestoff))
            {
                // A lone substance becomes a one-element ActiveSubstanceList, the same shape that
                // a branded drug with one substance produces.
                var substance = (Virkestoff)item;
                var result = new CaveBrandedDrug
                {
                    ItemType = EPrescriptionCaveItemType.Virkestoff
                };
                var resultSubstance = new ActiveSubstance
                {
                    ActiveSubstanceId = substance.VirkestoffId,
                    ActiveSubstanceName = substance.VirkestoffNavn
                };
                result.ActiveSubstanceList = new List<ActiveSubstance>();
                result.ActiveSubstanceList.Add(resultSubstance);
                return result;
            }
            else if (item.GetType() == typeof(ATC))
            {
                // An ATC entry carries only its code, and no substance list is set.
                var atc = (ATC)item;
                var result = new CaveBrandedDrug
                {
                    ItemType = EPrescriptionCaveItemType.ATC,
                    AtcCode = MapToCvItem(atc.ATCKode)
                };
                return result;
            }
            return null;
        }

        /// <summary>
        /// Copies V and DN one to one. cs must be non-null.
        /// </summary>
        internal static CsItem MapToCsItem(CS cs)
        {
            return new CsItem
            {
                V = cs.V,
                DN = cs.DN
            };
        }

        /// <summary>
        /// Copies V, S, DN and OT one to one. cv must be non-null.
        /// </summary>
        internal static CvItem MapToCvItem(CV cv)
        {
            return new CvItem
            {
                V = cv.V,
                S = cv.S,
                DN = cv.DN,
                OT = cv.OT
            };
        }

        /// <summary>
        /// Copies the four update timestamps unchanged.
        /// </summary>
        internal static ReadLastVibCaveUpdateResponse MapToReadLastVibCaveUpdateResponse(LesSisteVibCaveOppdateringSvar svar)
        {
            return new ReadLastVibCaveUpdateResponse
            {
                LastVibUpdate = svar.SisteVibOppdatering,
                LastCaveUpdate = svar.SisteCaveOppdatering,
                LastTakstUpdate = svar.SisteTakstOppdatering,
                LastUpdateMax = svar.SisteOppdateringMax
            };
        }

        /// <summary>
        /// Description is the name of the choice element that was present, and Value is that
        /// element's content turned into text with ToString. Item must be non-null.
        /// </summary>
        internal static CaveDiscovery MapToCaveDiscovery(CAVEOppdaget caveDiscovery)
        {
            return new CaveDiscovery
            {
                Description = caveDiscovery.ItemElementName.ToString(),
                Value = caveDiscovery.Item.ToString()
            };
        }
    }
}
