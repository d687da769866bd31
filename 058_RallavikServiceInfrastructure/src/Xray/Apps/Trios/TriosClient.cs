/*
 * Drives the Trios web service on the configured workstation, and Start must follow the Settings
 * setter that stores credentials and patient data. Start asks the server for its client list and
 * looks for this machine by name. If found, it creates, updates and then selects the patient; if
 * the server answers without this machine, it only launches the local command; if the list request
 * fails, it does nothing.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Infrastructure.Security;
using System.Diagnostics;
using System.Globalization;
using System.Net.Http.Headers;
using System.Text;
using System.Xml;

namespace Rallavik.Service.Infrastructure.Xray.Apps.Trios;

public class TriosClient : IXrayApp
{
    private readonly HttpClient _client;
    private string _hostName;
    private DateTime _birthDate;
    private string _firstName;
    private string _actorId;
    private string _lastName;
    private string _patientNumber;
    private string _credentials;
    private string _typeOfPatientId;
    private string _path;

    public TriosClient(HttpClient client)
    {
        _client = client;
    }

    /// <summary>
    /// Write-only: XRayAppFactory assigns it right after resolving the client, and every field
    /// Start reads comes from here.
    /// </summary>
    public OpenXRayRequest Settings
    {
        set
        {
            _path = value.XRaySettings.Command;
            _typeOfPatientId = value.XRaySettings.TypeOfPatientId;
            _hostName = value.XRaySettings.WorkStationName;
            var password = value.XRaySettings.Password;

            // A blank password leaves _credentials unset, so requests carry a Basic header with no
            // credential.
            if (!string.IsNullOrWhiteSpace(password))
            {
                password = password.Decrypt("XOR_KEY_PLACEHOLDER");
                // Basic authentication sends the base64 of UTF-8 'username:password'.
                var plainAuthCode = Encoding.UTF8.GetBytes(value.XRaySettings.Username + ":" + password);
                _credentials = Convert.ToBase64String(plainAuthCode);
            }

            _patientNumber = value.Patient.CustomerNumber;
            _actorId = value.Patient.ActorId;
            _lastName = value.Patient.LastName;
            _firstName = value.Patient.FirstName;
            // ParseExact throws FormatException unless BirthDate is exactly yyMMdd. A two-digit
            // year can resolve into the future, so '300101' read as 2030-01-01 becomes 1930-01-01
            // when that date lies after today.
            _birthDate = DateTime.ParseExact(value.Patient.BirthDate, "yyMMdd", new CultureInfo("en-US"));
            if (_birthDate > DateTime.Today)
            {
                _birthDate = _birthDate.AddYears(-100);
            }
        }
    }

    public void Start()
    {
        // In Login mode the real names are replaced before any request is built, though the
        // patient number and actor ID are still sent.
        if (_typeOfPatientId == "Login")
        {
            _firstName = "Anonymous";
            _lastName = "Patient";
        }

        var clientId = GetThisClientIdFromServerAsync();
        // null means the client-list request itself failed, so nothing else is attempted.
        if (clientId is null)
        {
            return;
        }

        // make sure a patient record exists for the actor patient
        if (clientId != Guid.Empty)
        {
            // && stops at the first call not answered with 202 Accepted, so UpdatePatient runs
            // only after CreatePatient succeeds, and selection only after both; the result of
            // ActivatePatient is not checked.
            if (CreatePatient(clientId.Value) && UpdatePatient(clientId.Value))
            {
                ActivatePatient(clientId.Value);
            }
        }
        else if (!string.IsNullOrEmpty(_path))
        {
            // Guid.Empty means the server answered but this machine is not in its list, so only
            // the configured local command is started.
            Process.Start(_path);
        }
    }

    /// <summary>
    /// Get the clientId of the machine running this code.
    /// If this machine is not in the server's client list, clientId is Guid.Empty.
    /// </summary>
    private Guid? GetThisClientIdFromServerAsync()
    {
        var request = TryCreateRequest("GetAvailableClientList");
        using var response = _client.Send(request, HttpCompletionOption.ResponseHeadersRead);
        if (response.IsSuccessStatusCode)
        {
            var xml = new XmlDocument();
            xml.Load(response.Content.ReadAsStream());

            // Hostnames are compared to Environment.MachineName with ordinal, case-sensitive
            // equality; the first match wins, and its ClientId must be a valid GUID or Guid.Parse
            // throws.
            if (xml.DocumentElement is { } && xml.DocumentElement.SelectNodes("ClientInfo") is { } clientInfoNodes)
            {
                foreach (XmlNode node in clientInfoNodes)
                {
                    if (node.SelectNodes("Hostname")[0].InnerXml == Environment.MachineName)
                    {
                        return Guid.Parse(node.SelectNodes("ClientId")[0].InnerXml);
                    }
                }
            }

            return Guid.Empty;
        }

        return null;
    }

    private bool CreatePatient(Guid clientId)
    {
        var path = new StringBuilder("CreatePatient");
        path.Append("?FirstName=").Append(_firstName);
        path.Append("&LastName=").Append(_lastName);
        path.Append("&DateOfBirth=").Append(_birthDate.ToString("yyyy-MM-dd"));
        path.Append("&PatientId=").Append(_patientNumber);
        path.Append("&IntegrationId=").Append(_actorId);
        path.Append("&ClientId=").Append(clientId.ToString());
        path.Append("&MergePatient=").Append("true");

        using var response = _client.Send(TryCreateRequest(path.ToString()), HttpCompletionOption.ResponseHeadersRead);
        // Only 202 Accepted counts as success; any other status, including 200 OK, returns false.
        return response.StatusCode == System.Net.HttpStatusCode.Accepted;
    }

    private bool ActivatePatient(Guid clientId)
    {
        var path = new StringBuilder("SelectPatient");
        path.Append("?IntegrationId=").Append(_actorId);
        path.Append("&ClientId=").Append(clientId.ToString());

        using var response = _client.Send(TryCreateRequest(path.ToString()), HttpCompletionOption.ResponseHeadersRead);
        return response.StatusCode == System.Net.HttpStatusCode.Accepted;
    }

    private bool UpdatePatient(Guid clientId)
    {
        var path = new StringBuilder("UpdatePatient");
        path.Append("?FirstName=").Append(_firstName);
        path.Append("&LastName=").Append(_lastName);
        path.Append("&DateOfBirth=").Append(_birthDate.ToString("yyyy-MM-dd"));
        path.Append("&PatientId=").Append(_patientNumber);
        path.Append("&IntegrationId=").Append(_actorId);
        path.Append("&ClientId=").Append(clientId.ToString());

        using var response = _client.Send(TryCreateRequest(path.ToString()), HttpCompletionOption.ResponseHeadersRead);
        return response.StatusCode == System.Net.HttpStatusCode.Accepted;
    }

    private HttpRequestMessage TryCreateRequest(string relativePath)
    {
        var uri = "https://" + _hostName + ":5484/DentalDesktop/WebService/" + relativePath;
        return new HttpRequestMessage(HttpMethod.Get, new Uri(uri, UriKind.Absolute))
        {
            Headers =
            {
                Authorization = new AuthenticationHeaderValue("Basic", _credentials)
            },
            Content = new StringContent(string.Empty, Encoding.UTF8, new MediaTypeHeaderValue("text/xml"))
        };
    }
}
