/*
 * Models a request to open an X-ray program for a patient: the configured X-ray settings plus
 * patient details. PatientDto.GetPetient builds the patient from key=value command lines through
 * XrayUtils.GetStringFromCommand, and IsRequestValid checks the minimum needed before use.
 * XRaySettingsDto works out its X-ray type from Name each time Type is read. The XRayType used
 * here is the one in the Models namespace, which is nearer in scope than the XRay one.
 */
using System;
using System.Collections.Generic;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Domain.Features.XRay.Models.Requests;

public class OpenXRayRequest
{
    public XRaySettingsDto XRaySettings { get; set; }
    public PatientDto Patient { get; set; }

    /// <summary>
    /// Both XRaySettings and Patient must be non-null before this is called.
    /// </summary>
    public bool IsRequestValid()
    {
        // Because && binds tighter than ||, the request is invalid when the type is None or when
        // both SSN and CustomerNumber are blank. Either identifier alone is enough.
        if (XRaySettings.Type == XRayType.None ||
            string.IsNullOrWhiteSpace(Patient.SSN) && string.IsNullOrWhiteSpace(Patient.CustomerNumber))
        {
            return false;
        }

        return true;
    }
}

public class PatientDto
{
    public string SSN { get; set; }
    public string CustomerNumber { get; set; }
    public string FirstName { get; set; }
    public string LastName { get; set; }
    public string Sex { get; set; }
    public string Address1 { get; set; }
    public string Address2 { get; set; }
    public string City { get; set; }
    public string Country { get; set; }
    public string PostalCode { get; set; }
    public string HomePhone { get; set; }
    public string WorkPhone { get; set; }
    public string MobilePhone { get; set; }
    public string Fax { get; set; }
    public string Email { get; set; }
    public string BirthDate { get; set; }
    public string RegDate { get; set; }
    public string ModifiedDate { get; set; }
    public string Provider { get; set; }
    public string Prefix { get; set; }
    public string ActorId { get; set; }

    /// <summary>
    /// Each field comes from the line whose key matches exactly, and a missing key gives an empty
    /// string. Fields wrapped in UnescapeDataString here are unescaped a second time after
    /// GetStringFromCommand, so "%2541" becomes "%41" and then "A".
    /// </summary>
    public static PatientDto GetPetient(List<string> data)
    {
        return new PatientDto
        {
            SSN = XrayUtils.GetStringFromCommand("ps", data),
            CustomerNumber = XrayUtils.GetStringFromCommand("pn", data),
            FirstName = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("fnam", data)),
            LastName = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("lnam", data)),
            Sex = XrayUtils.GetStringFromCommand("sex", data),
            Address1 = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("addrss1", data)),
            Address2 = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("addrss2", data)),
            City = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("ct", data)),
            Country = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("cnt", data)),
            PostalCode = XrayUtils.GetStringFromCommand("zip", data),
            HomePhone = XrayUtils.GetStringFromCommand("hphn", data),
            WorkPhone = XrayUtils.GetStringFromCommand("wphn", data),
            MobilePhone = XrayUtils.GetStringFromCommand("mphn", data),
            Fax = XrayUtils.GetStringFromCommand("fax", data),
            Email = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("eml", data)),
            BirthDate = XrayUtils.GetStringFromCommand("bdat", data),
            RegDate = XrayUtils.GetStringFromCommand("regdat", data),
            ModifiedDate = XrayUtils.GetStringFromCommand("moddat", data),
            Provider = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("emp", data)),
            Prefix = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("prfx", data)),
            ActorId = System.Uri.UnescapeDataString(XrayUtils.GetStringFromCommand("anmr", data))
        };
    }
}

public class XRaySettingsDto
{
    public string Name { get; set; }

    /// <summary>
    /// Computed on every read, so changing Name changes Type at once; it is not stored or
    /// serialized separately.
    /// </summary>
    public XRayType Type => GetXRayType(Name);
    public string Command { get; set; }
    public string Folder { get; set; }
    public string WorkStationName { get; set; }
    public string StartMode { get; set; }
    public string TypeOfPatientId { get; set; }
    public bool UseCenturyForPatientId { get; set; }
    public bool UseHyphenInPatientId { get; set; }
    public string Username { get; set; }
    public string Password { get; set; }

    static XRayType GetXRayType(string name)
    {
        // This text is the Display name of Romexis in the other XRayType enum, and it cannot parse
        // as an enum name, so it is mapped by hand.
        if (name == "Romexis/Dimaxis")
            return XRayType.Romexis;

        // TryParse is case-sensitive and also accepts numbers: "Sidexis" gives 4, "12" gives
        // DBSWin, while "sidexis", null or junk fail and leave the default of 0.
        Enum.TryParse(name, out XRayType xRayType);
        // The Models enum has no member for 0, so a failed parse, or the input "0", maps to None.
        return xRayType != 0 ? xRayType : XRayType.None;
    }
}
