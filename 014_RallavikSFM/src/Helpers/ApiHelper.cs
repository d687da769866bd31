/*
 * Builds the request objects sent to the SFM API from the Opus* models, and chooses between V1 and
 * V2 of that API. GetVersionFromToken decodes the token payload through TokenHelper and reads only
 * its scope claim. ToVersionedPath then uses the chosen version to rewrite a relative request
 * path. The Payload methods each turn one model into an Sfm* FHIR-style resource with fixed
 * profile URLs and coding systems, and share small private builders for identifiers and phone
 * contacts. Nothing here keeps state, so the methods can be called in any order.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Rallavik.SFM.Models;
using Rallavik.SFM.ModelsSFM;

namespace Rallavik.SFM.Helpers
{
    public static class ApiHelper
    {
        /// <summary>
        /// Reads token and determines the version (V1 or V2) based on token claims (scope).
        /// </summary>
        public static SfmApiVersion GetVersionFromToken(string token)
        {
            // A null or empty token never reaches the decoder and is treated as V1.
            if (string.IsNullOrEmpty(token))
                return SfmApiVersion.V1;

            try
            {
                // DecodeJwtPayloadAsJObject throws when the token does not split into three
                // dot-separated parts or its middle part is not valid base64url JSON, and the
                // catch below turns any such failure into V1. Only the payload part is read; the
                // header and signature parts are not used here.
                var payload = TokenHelper.DecodeJwtPayloadAsJObject(token);
                // A payload without a scope claim falls through to V1, as does a payload that
                // parses to null.
                if (payload != null && payload.ContainsKey("scope"))
                {
                    // For a string claim ToString gives the bare text. For an array claim it gives
                    // the JSON text of the array, which GetVersionFromScope still searches as
                    // plain text.
                    string scope = payload["scope"].ToString();
                    return GetVersionFromScope(scope);
                }
            }
            catch
            {
                // If we can't parse the token, default to V1
            }

            // Reached when the payload has no scope claim or when decoding threw.
            return SfmApiVersion.V1;
        }


        /// <summary>
        /// Adds version prefix to the request URI for V2.
        /// Paths starting with "api/" become "api/v2/...", all other paths are prefixed with "/v2".
        /// </summary>
        public static string ToVersionedPath(string requestUri, SfmApiVersion version)
        {
            // V1 returns the path untouched; only V2 rewrites it.
            if (version == SfmApiVersion.V2)
            {
                // Only a path that starts exactly with "api/" takes this branch. For example,
                // "api/Patient/1" loses its four-character prefix and becomes "api/v2/Patient/1".
                if (requestUri.StartsWith("api/"))
                    return "api/v2/" + requestUri.Substring(4);
                // Other paths get "/v2" put directly in front of them, so the path must bring its
                // own leading slash: "/Patient/1" becomes "/v2/Patient/1".
                return "/v2" + requestUri;
            }
            return requestUri;
        }

        /// <summary>
        /// The scope is lowercased before the substring test, so case does not matter. A scope
        /// string that only contains the V2 scope among other scopes, such as "openid
        /// e-helse:sfm.api/sfm.api2", still selects V2. A null or empty scope gives V1.
        /// </summary>
        private static SfmApiVersion GetVersionFromScope(string scope)
        {
            if (!string.IsNullOrEmpty(scope) && scope.ToLower().Contains("e-helse:sfm.api/sfm.api2"))
                return SfmApiVersion.V2;
            
            return SfmApiVersion.V1;
        }

        /// <summary>
        /// Wraps a personal number in an official identifier under the SSN system. A null pid
        /// becomes an empty value and does not drop the identifier. The two builders below differ
        /// from this one only in their system OID.
        /// </summary>
        static Identifier IdentifierSSN(string pid)
        {
            Identifier identifier = new Identifier();
            identifier.use = "official";
            identifier.system = "urn:oid:2.16.578.1.12.4.1.4.1"; // same as patientnumber publicmap SSN
            identifier.value = pid ?? "";

            return identifier;
        }

        /// <summary>
        /// GetOpusPidType picks this builder when PidType is DNumber.
        /// </summary>
        static Identifier IdentifierDNumber(string pid)
        {
            Identifier identifier = new Identifier();
            identifier.use = "official";
            identifier.system = "urn:oid:2.16.578.1.12.4.1.4.2"; // same as patientnumber publicmap DNumber
            identifier.value = pid ?? "";

            return identifier;
        }
        /// <summary>
        /// PayloadPatient also uses this builder for the ActorGuid, not only for personal numbers.
        /// The organization builders write the same system inline.
        /// </summary>
        static Identifier IdentifierXXX(string pid)
        {
            Identifier identifier = new Identifier();
            identifier.use = "official";
            identifier.system = "urn:oid:2.16.578.1.12.4.1.4.14"; // same as on personnelnode publicmap XXX
            identifier.value = pid ?? "";

            return identifier;
        }

        /// <summary>
        /// Picks the identifier builder for the given pid type. Any OpusPidType value other than
        /// the three handled ones throws, so a new enum member has to be handled here before any
        /// payload can carry it.
        /// </summary>
        static Identifier GetOpusPidType(OpusPidType pidType, string pid)
        {
            switch (pidType)
            {
                case OpusPidType.SSN:
                    return IdentifierSSN(pid);
                case OpusPidType.DNumber:
                    return IdentifierDNumber(pid);
                case OpusPidType.XXX:
                    return IdentifierXXX(pid);
                default:
                    throw new Exception("SFM unknown id type");
            }
        }

        /// <summary>
        /// Builds one phone contact. The number is stored as given, and only a null use is replaced
        /// by an empty string. PayloadPatient calls it only for non-empty numbers.
        /// </summary>
        static Telecom Telecom(string number, string use)
        {
            Telecom telecom = new Telecom();
            telecom.system = "phone";
            telecom.value = number;
            telecom.use = use ?? "";

            return telecom;
        }

        /// <summary>
        /// Maps an OpusPerson to an SfmPerson. The result has exactly one identifier, chosen by
        /// PidType through GetOpusPidType, which throws for unknown types. It also has one official
        /// name with a single given name and meta version "1". BirthDate and Gender are copied
        /// unchanged.
        /// </summary>
        public static object PayloadPerson(OpusPerson person)
        {
            string resourceType = "Person";
            string profile = "http://ehelse.no/fhir/StructureDefinition/sfm-Person";
            // Assistant users are sent as a Practitioner resource with the practitioner profile,
            // and everyone else as a Person. Only resourceType and profile change; the rest of the
            // object keeps the same SfmPerson shape.
            if (person.Assistant)
            {
                resourceType = "Practitioner";
                profile = "http://ehelse.no/fhir/StructureDefinition/sfm-Practitioner";
            }

            // Null Id, LastName and FirstName become empty strings, so the resource carries empty
            // text for them and never null.
            SfmPerson result = new SfmPerson
            {
                id = person.Id ?? "",
                active = person.Active,
                identifier = new List<Identifier>()
                {
                    GetOpusPidType(person.PidType, person.PID),
                },
                name = new List<HumanName>()
                {
                    new HumanName()
                    {
                        use = "official",
                        family = person.LastName ?? "",
                        given = new List<string>
                        {
                            person.FirstName ?? ""
                        }
                    }
                },
                birthDate = person.BirthDate,
                gender = person.Gender,
                meta = new Meta()
                {
                    profile = new List<string>()
                    {
                        profile
                    },
                    versionId = "1"
                },
                resourceType = resourceType
            };

            return result;
        }

        /// <summary>
        /// Maps an OpusPractitioner to an SfmPractitioner with two identifiers: the personal number
        /// typed by PidType, and the HPR value under the authorisation-number system, which is
        /// empty when HPR is null. Its meta has only the profile and no versionId, unlike
        /// PayloadPerson and the organization builders.
        /// </summary>
        public static object PayloadPractitioner(OpusPractitioner practitioner)
        {
            // The list starts empty, not null, so a practitioner without a qualification code
            // still sends an empty qualification list. DataRowHelper leaves the code empty for
            // every employee type other than 1, 3, 6 and 7.
            List<Qualification> qualifications = new List<Qualification>();
            if (!string.IsNullOrEmpty(practitioner.QualificationCode))
            {
                // When a code is present, exactly two qualifications are sent. The first is the
                // role qualification built from the code, display and title. The second is an
                // authorisation qualification made only of constants. Both use the same hard-coded
                // validity period and not one taken from the practitioner.
                qualifications = new List<Qualification>()
                    {
                        new Qualification()
                        {
                            code = new QualificationCode()
                            {
                                coding = new List<Coding>()
                                {
                                    new Coding()
                                    {
                                        // For example, a row with employee type 1 from
                                        // DataRowHelper gives code "TL", display "Tannlege", and
                                        // the row's Title as text.
                                        code = practitioner.QualificationCode ?? "",
                                        display = practitioner.QualificationDisplay ?? "",
                                        system = "urn:oid:2.16.578.1.12.4.1.1.9060"
                                    }
                                },
                                text = practitioner.QualificationTitle ?? ""
                            },
                            period = new Period
                            {
                                start = "2025-01-01T00:00:00+02:00",
                                end = "2050-01-01T00:00:00+01:00"
                            }
                        },

                        new Qualification()
                        {
                            code = new QualificationCode()
                            {
                                coding = new List<Coding>()
                                {
                                    new Coding()
                                    {
                                        code = "1",
                                        display = "Autorisasjon",
                                        system = "urn:oid:2.16.578.1.12.4.1.1.7704"
                                    }
                                }
                            },
                            period = new Period
                            {
                                start = "2025-01-01T00:00:00+02:00",
                                end = "2050-01-01T00:00:00+01:00"
                            }
                        },
                    };
            }


            SfmPractitioner result = new SfmPractitioner
            {
                id = practitioner.Id ?? "",
                active = practitioner.Active, // bool nullable is not supported.
                identifier = new List<Identifier>()
                {
                    GetOpusPidType(practitioner.PidType, practitioner.PID),
                    new Identifier()
                    {
                        use = "usual",
                        system = "urn:oid:2.16.578.1.12.4.1.4.4", // Tjenestetilbyder-ID, Autorisasjonsnummer
                        value = practitioner.HPR ?? ""
                    }
                },
                meta = new Meta
                {
                    profile = new List<string>()
                    {
                        "http://ehelse.no/fhir/StructureDefinition/sfm-Practitioner"
                    }
                },
                name = new List<HumanName>()
                {
                    new HumanName()
                    {
                        use = "official",
                        family = practitioner.LastName ?? "",
                        given = new List<string>
                        {
                            practitioner.FirstName ?? ""
                        }
                    }
                },
                birthDate = practitioner.BirthDate,
                qualification = qualifications
            };

            return result;
        }

        /// <summary>
        /// Maps an OpusPatient to an SfmPatient. The phone contacts and the identifiers are
        /// collected first, then placed in one resource with the patient profile.
        /// </summary>
        public static object PayloadPatient(OpusPatient patient)
        {
            // Only non-empty numbers are added, always in the order home, mobile, work. A patient
            // with no numbers gets an empty telecom list.
            List<Telecom> tlfs = new List<Telecom>();
            if (!string.IsNullOrEmpty(patient.TelHome))
                tlfs.Add(Telecom(patient.TelHome, "home"));
            if (!string.IsNullOrEmpty(patient.TelMobile))
                tlfs.Add(Telecom(patient.TelMobile, "mobile"));
            if (!string.IsNullOrEmpty(patient.TelWork))
                tlfs.Add(Telecom(patient.TelWork, "work"));

            // The ActorGuid identifier is always present and always first, under the XXX system.
            // Its value is the Guid's default text: 32 hex digits in five hyphen-separated groups.
            List<Identifier> identifiers = new List<Identifier>()
                {
                    GetOpusPidType(OpusPidType.XXX, patient.ActorGuid.ToString())
                };

            // MapToOpusPatient blanks any personal number that is not 11 characters after hyphens
            // are removed. Such patients are sent with only the ActorGuid identifier.
            if (!string.IsNullOrEmpty(patient.PID))
            {
                identifiers.Add(GetOpusPidType(patient.PidType, patient.PID));
            }

            SfmPatient result = new SfmPatient
            {
                id = patient.Id ?? "",
                active = patient.Active, // bool nullable is not supported.
                meta = new Meta
                {
                    profile = new List<string>()
                    {
                        "http://ehelse.no/fhir/StructureDefinition/sfm-Patient"
                    }
                },
                identifier = identifiers,

                name = new List<HumanName>()
                {
                    new HumanName()
                    {
                        use = "official",
                        family = patient.LastName ?? "",
                        given = new List<string>
                        {
                            patient.FirstName+" "
                        }
                    }
                },
                birthDate = patient.BirthDate, // string, format 'yyyy-MM-dd'
                gender = patient.Gender,

                address = new List<Address>()
                {
                    new Address()
                    {
                        // One home postal address is always sent, even when every part of it is
                        // empty; null parts become empty strings.
                        use = "home",
                        type = "postal",
                        text = patient.AddressText ?? "",
                        line = new List<string>
                        {
                            patient.AddressLine ?? ""
                        },
                        city = patient.AddressCity ?? "",
                        postalCode = patient.AddressPostalCode ?? ""
                    }
                },

                telecom = new List<Telecom>(tlfs)
            };

            return result;
        }

        /// <summary>
        /// Only a null PartOf selects the top-level builder. Any other value, including an empty
        /// string, produces a sub-organization that references "Organization/" followed by PartOf.
        /// </summary>
        public static object PayloadOrganization(OpusOrganization organization)
        {
            if (organization.PartOf == null)
            {
                return GetPayloadOrganization(organization);
            }
            return GetPayloadSubOrganization(organization);
        }

        /// <summary>
        /// Builds the top-level SfmOrganization. It has four official identifiers in this order:
        /// organization number, SFM id, HER id, ActorGuid. It also has a fixed organization type,
        /// phone and email contacts, one work postal address, and the sfm-epjinfo extension.
        /// </summary>
        private static object GetPayloadOrganization(OpusOrganization organization)
        {
            SfmOrganization result = new SfmOrganization
            {
                id = organization.Id ?? "",
                active = organization.Active,
                meta = new Meta
                {
                    versionId = "1",
                    profile = new List<string>()
                    {
                        "http://ehelse.no/fhir/StructureDefinition/sfm-Organization"
                    }
                },
                type = new List<CodingOrganization>()
                {
                    new CodingOrganization()
                    {
                        // The organization type is hard-coded. Every organization and
                        // sub-organization built here is sent with code "6" and display
                        // "Tannlege".
                        coding = new List<Coding>()
                        {
                            new Coding()
                            {
                                system = "http://ehelse.no/fhir/CodeSystem/sfm-type-of-organization",
                                code = "6",
                                display = "Tannlege"
                            }
                        }
                    }
                },
                identifier = new List<Identifier>()
                {
                    new Identifier()
                    {
                        use = "official",
                        system = "urn:oid:2.16.578.1.12.4.1.4.101", // Organisasjonsnummeret til organisasjonen som driver opprettelsen/oppdateringen av Organization ressursen i henhold til ISO 6523
                        value = organization.OrganizationNumber ?? ""
                    },
                    new Identifier()
                    {
                        use = "official",
                        system = "urn:oid:2.16.578.1.12.4.1.4.109", // Separat nasjonal ID for SFM
                        value = organization.SFMId ?? ""
                    },
                    new Identifier()
                    {
                        use = "official",
                        system = "urn:oid:2.16.578.1.12.4.1.2", // Separat nasjonal ID for HER
                        value = organization.HERId ?? ""
                    },
                    new Identifier()
                    {
                        use = "official",
                        system = "urn:oid:2.16.578.1.12.4.1.4.14",
                        value = organization.ActorGuid.ToString() ?? ""
                    }
                },
                name = organization.CompanyName ?? "", // Obligatorisk
                telecom = new List<ContactPoint>()
                {
                    new ContactPoint()
                    {
                        // Both contact points are always present; a missing phone number or email
                        // is sent as an empty value and not left out.
                        system = "phone",
                        value = organization.PhoneNumber ?? "",
                        use = "work"
                    },
                    new ContactPoint()
                    {
                        system = "email",
                        value = organization.Email ?? "",
                        use = "work"
                    }
                },
                address = new List<Address>()
                {
                    new Address()
                    {
                        use = "work",
                        type = "postal",
                        text = organization.AddressText ?? "",
                        line = new List<string>
                        {
                            organization.AddressLine ?? ""
                        },
                        city = organization.AddressCity ?? "",
                        postalCode = organization.AddressPostalCode ?? ""
                    }
                },
                extension = new List<ExtensionOrganization>()
                {
                    new ExtensionOrganization()
                    {
                        // The nested "systeminfo" extension carries four named properties:
                        // systemcode and systemname as fixed text, OpusVersion as passed to
                        // DataRowHelper, and UpdateTime. MapToOpusOrganization formats UpdateTime
                        // with six fractional-second digits and a time-zone offset.
                        url = "http://ehelse.no/fhir/StructureDefinition/sfm-epjinfo",
                        extension = new List<ExtensionOrganizationDetail>()
                        {
                            new ExtensionOrganizationDetail()
                            {
                                extension = new List<ExtensionOrganizationProperty>()
                                {
                                    new ExtensionOrganizationProperty()
                                    {
                                        url = "systemcode",
                                        valueString = "Opus Dental"
                                    },
                                    new ExtensionOrganizationProperty()
                                    {
                                        url = "systemname",
                                        valueString = "Opus Dental"
                                    },
                                    new ExtensionOrganizationProperty()
                                    {
                                        url = "version",
                                        valueString = organization.OpusVersion ?? ""
                                    },
                                    new ExtensionOrganizationProperty()
                                    {
                                        url = "updatetime",
                                        valueDateTime = organization.UpdateTime ?? ""
                                    },
                                },
                                url = "systeminfo"
                            }
                        }
                    }
                }
            };

            return result;
        }

        /// <summary>
        /// Builds an SfmSubOrganization with the same content as GetPayloadOrganization, with three
        /// differences: the ActorGuid identifier comes before the HER identifier, the systemcode
        /// text has different spacing, and partOf is set. A change to any shared field has to be
        /// made in both builders.
        /// </summary>
        private static object GetPayloadSubOrganization(OpusOrganization organization)
        {
            SfmSubOrganization result = new SfmSubOrganization
            {
                id = organization.Id ?? "",
                active = organization.Active,
                meta = new Meta
                {
                    versionId = "1",
                    profile = new List<string>()
                    {
                        "http://ehelse.no/fhir/StructureDefinition/sfm-Organization"
                    }
                },
                type = new List<CodingOrganization>()
                {
                    new CodingOrganization()
                    {
                        coding = new List<Coding>()
                        {
                            new Coding()
                            {
                                system = "http://ehelse.no/fhir/CodeSystem/sfm-type-of-organization",
                                code = "6",
                                display = "Tannlege"
                            }
                        }
                    }
                },
                identifier = new List<Identifier>()
                {
                    new Identifier()
                    {
                        // Here OrganizationNumber holds the subunit number, because
                        // MapToOpusOrganization swaps it in whenever partOf is non-empty.
                        use = "official",
                        system = "urn:oid:2.16.578.1.12.4.1.4.101", // Organisasjonsnummeret til organisasjonen som driver opprettelsen/oppdateringen av Organization ressursen i henhold til ISO 6523
                        value = organization.OrganizationNumber ?? ""
                    },
                    new Identifier()
                    {
                        use = "official",
                        system = "urn:oid:2.16.578.1.12.4.1.4.109", // Separat nasjonal ID for SFM
                        value = organization.SFMId ?? ""
                    },
                    new Identifier()
                    {
                        use = "official",
                        system = "urn:oid:2.16.578.1.12.4.1.4.14",
                        value = organization.ActorGuid.ToString() ?? ""
                    },
                    new Identifier()
                    {
                        use = "official",
                        system = "urn:oid:2.16.578.1.12.4.1.2", // Separat nasjonal ID for HER
                        value = organization.HERId ?? ""
                    },
                },
                name = organization.CompanyName ?? "", // Obligatorisk
                telecom = new List<ContactPoint>()
                {
                    new ContactPoint()
                    {
                        system = "phone",
                        value = organization.PhoneNumber ?? "",
                        use = "work"
                    },
                    new ContactPoint()
                    {
                        system = "email",
                        value = organization.Email ?? "",
                        use = "work"
                    }
                },
                address = new List<Address>()
                {
                    new Address()
                    {
                        use = "work",
                        type = "postal",
                        text = organization.AddressText ?? "",
                        line = new List<string>
                        {
                            organization.AddressLine ?? ""
                        },
                        city = organization.AddressCity ?? "",
                        postalCode = organization.AddressPostalCode ?? ""
                    }
                },
                extension = new List<ExtensionOrganization>()
                {
                    new ExtensionOrganization()
                    {
                        url = "http://ehelse.no/fhir/StructureDefinition/sfm-epjinfo",
                        extension = new List<ExtensionOrganizationDetail>()
                        {
                            new ExtensionOrganizationDetail()
                            {
                                extension = new List<ExtensionOrganizationProperty>()
                                {
                                    new ExtensionOrganizationProperty()
                                    {
                                        url = "systemcode",
                                        valueString = "OpusDental"
                                    },
                                    new ExtensionOrganizationProperty()
                                    {
                                        url = "systemname",
                                        valueString = "Opus Dental"
                                    },
                                    new ExtensionOrganizationProperty()
                                    {
                                        url = "version",
                                        valueString = organization.OpusVersion ?? ""
                                    },
                                    new ExtensionOrganizationProperty()
                                    {
                                        url = "updatetime",
                                        valueDateTime = organization.UpdateTime ?? ""
                                    },
                                },
                                url = "systeminfo"
                            }
                        }
                    }
                },
                partOf = new PartOf() { reference = "Organization/" + organization.PartOf }
            };

            return result;
        }
    }
}
