/*
 * Hands a patient to Sidexis by appending an N record and an A record to the file at
 * XRaySettings.Folder, then launching the configured command without arguments. Each record is
 * null-separated ASCII ending in CRLF, preceded by a length byte and a zero byte.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System.Diagnostics;
using System.Text;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class Sidexis : IXrayApp
{
    private string _path;
    private string _folder;
    private string _station;
    private string _patientNumber;
    private string _lastName;
    private string _firstName;
    private string _birthDate;
    private string _sex;

    public Sidexis(OpenXRayRequest openXRayRequest)
    {
        _path = openXRayRequest.XRaySettings.Command;
        _folder = openXRayRequest.XRaySettings.Folder;
        _station = openXRayRequest.XRaySettings.WorkStationName;
        _patientNumber = openXRayRequest.Patient.CustomerNumber;
        _lastName = openXRayRequest.Patient.LastName;
        _firstName = openXRayRequest.Patient.FirstName;
        _birthDate = openXRayRequest.Patient.BirthDate;
        _sex = openXRayRequest.Patient.Sex;
    }

    public void Start()
    {
        // Both records carry the birth date as dd.MM.yyyy; the A record also stamps the local date
        // and time of this call.
        _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "dd.MM.yyyy");

        var now = DateTime.Now;
        var date = now.ToString("dd.MM.yyyy");
        var time = now.ToString("HH:mm:ss");

        var n = "N" + "\u0000" + XrayUtils.ReplaceSwedenNorwayLetters(_lastName) + "\u0000" +
                XrayUtils.ReplaceSwedenNorwayLetters(_firstName) + "\u0000" + _birthDate + "\u0000" + _patientNumber +
                "\u0000" + _sex + "\u0000" + "\u0000" + "\u0000" + "\u0000" + "\r\n";
        // Encoding.ASCII turns any character above 127 that survives ReplaceSwedenNorwayLetters
        // into '?'.
        var nBytes = Encoding.ASCII.GetBytes(n);
        // The length byte counts the record plus the two prefix bytes, so 40 data bytes give 42;
        // Convert.ToByte throws OverflowException once the total passes 255.
        var nLen = Convert.ToByte(nBytes.Length + 2);

        var a = "A" + "\u0000" + XrayUtils.ReplaceSwedenNorwayLetters(_lastName) + "\u0000" +
                XrayUtils.ReplaceSwedenNorwayLetters(_firstName) + "\u0000" + _birthDate + "\u0000" + _patientNumber +
                "\u0000" + _station + "\u0000" + date + "\u0000" + time + "\u0000" + "\u0000" + "\u0000" + "0" + "\u0000" +
                "\r\n";
        var aBytes = Encoding.ASCII.GetBytes(a);
        var aLen = Convert.ToByte(aBytes.Length + 2);

        // FileMode.Append creates the file if it is missing and adds to any existing content.
        using (var fs = new FileStream(_folder, FileMode.Append))
        {
            fs.WriteByte(nLen);
            fs.Write(Encoding.ASCII.GetBytes("\u0000"));
            fs.Write(nBytes);

            fs.WriteByte(aLen);
            fs.Write(Encoding.ASCII.GetBytes("\u0000"));
            fs.Write(aBytes);
        }

        XrayUtils.StartProcess(_path, "", false, ProcessWindowStyle.Normal);
    }
}
