/*
 * Runs the web API's x-ray commands directly: StartXrayService.Command with settings and a
 * patient, and GenerateFacadXml.Command with paths and patient fields. Each test works in its own
 * temporary folder, which Dispose deletes. The start tests check the patient file or ini file
 * written for the chosen program name, and the CoreException raised for an unknown name. The
 * export test swaps the plugin for a shell script that writes its arguments into the XML file, so
 * the returned bytes show exactly which arguments the command passed.
 */
using System;
using System.IO;
using System.Text;
using Microsoft.Extensions.DependencyInjection;
using Rallavik.Service.ApplicationServices.Features.XRay;
using Rallavik.Service.ApplicationServices.Features.XRay.Facad;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Infrastructure.Xray.Apps;
using Xunit;

namespace CloudConnect.Tests;

/// <summary>
/// The x-ray jobs of the web API (xray/startXray, xray/generateFacadXml) through their commands.
/// </summary>
public class XRayTests : IDisposable
{
    /// <summary>
    /// A new temp subdirectory is made for each test, because xUnit creates a new instance of the
    /// class for every test.
    /// </summary>
    private readonly string _dir = Directory.CreateTempSubdirectory("cc-xray-").FullName;

    private static PatientDto Patient() => new()
    {
        SSN = "17038512345",
        CustomerNumber = "4711",
        FirstName = "Ola",
        LastName = "Nordmann",
        BirthDate = "850317",
    };

    /// <summary>
    /// The app factory gets an empty service provider, and every start test builds its command this
    /// way.
    /// </summary>
    private StartXrayService.Command StartCommand(OpenXRayRequest request) =>
        new(new XRayAppFactory(new ServiceCollection().BuildServiceProvider())) { OpenXRayRequest = request };

    [Fact]
    public void StartXray_DBSWin_WritesPatientFileAndStartsProgram()
    {
        var patientFile = Path.Combine(_dir, "patient.txt");
        var request = new OpenXRayRequest
        {
            XRaySettings = new XRaySettingsDto { Name = "DBSWin", Command = "/bin/true", Folder = patientFile },
            Patient = Patient(),
        };

        var result = StartCommand(request).Send();

        Assert.True(result.Success);
        // The fields are separated, and ended, by semicolons: last name, first name, then the
        // birth date turned from 850317 into 17.03.1985, then the SSN.
        Assert.Equal("Nordmann;Ola;17.03.1985;17038512345;", File.ReadAllText(patientFile));
    }

    [Fact]
    public void StartXray_CliniView_AnonymousPatientWithoutSsn_WritesIniByPatientNumberAndStartsProgram()
    {
        // The ini file goes to "<Folder>\CliniView.ini"; here that is one file of this test's folder.
        var transferFolder = Path.Combine(_dir, "transfer");
        var patient = Patient();
        // With no SSN and TypeOfPatientId set to PatientNumber, the ini uses CustomerNumber 4711
        // as PATID and leaves PATSOCSEC empty.
        patient.SSN = null;
        var request = new OpenXRayRequest
        {
            XRaySettings = new XRaySettingsDto { Name = "CliniView", Command = "/bin/true", Folder = transferFolder, TypeOfPatientId = "PatientNumber" },
            Patient = patient,
        };

        var result = StartCommand(request).Send();

        Assert.True(result.Success);
        // On a Unix machine the backslash is part of the file name, so this reads a single file in
        // the temp folder whose name contains it.
        var ini = File.ReadAllText(transferFolder + "\\CliniView.ini");
        Assert.Contains("PATID=4711\n", ini);
        Assert.Contains("PATSOCSEC=\n", ini);
    }

    [Fact]
    public void StartXray_UnknownProgram_IsReportedAsNotWorking()
    {
        var request = new OpenXRayRequest
        {
            XRaySettings = new XRaySettingsDto { Name = "NoSuchProgram", Command = "/bin/true", Folder = _dir },
            Patient = Patient(),
        };

        // An unknown program name fails with the general not-working message rather than returning
        // a result.
        var error = Assert.Throws<CoreException>(() => StartCommand(request).Send());
        Assert.Equal(Rallavik.Service.i18n.Xray.Msg_XrayNotWorking, error.Message);
    }

    [Fact]
    public void GenerateFacadXml_RunsExportPluginAndReturnsItsXml()
    {
        // Stand-in for Facad's export plugin: writes its arguments into the XML file it is given (4th argument).
        var misc = Path.Combine(_dir, "Misc\\FacadExportCephDataPlugin.exe");
        // The script writes its arguments $1, $2, $3, $5, $6 and $7 into the file named by $4.
        // This shows the order in which the command passes patient id, names, worklist and two
        // size values.
        File.WriteAllText(misc, "#!/bin/sh\nprintf '<Patient id=\"%s\" last=\"%s\" first=\"%s\" worklist=\"%s\" size=\"%s %s\"/>' \"$1\" \"$2\" \"$3\" \"$5\" \"$6\" \"$7\" > \"$4\"\n");
        // The script has to be executable, or the command cannot start it.
        File.SetUnixFileMode(misc, UnixFileMode.UserRead | UnixFileMode.UserWrite | UnixFileMode.UserExecute);

        var command = new GenerateFacadXml.Command
        {
            FacadXml = new FacadXmlCommand
            {
                PathToExe = Path.Combine(_dir, "PATIENT\\FacadPluginPATIENT.exe"),
                PathToFolder = _dir,
                PathToWorkList = "worklist.xml",
                PatientId = "4711",
                PatientFirstName = "Ola",
                PatientLastName = "Nord\"mann",
            }
        };

        var result = command.Send();

        // The quote in Nord"mann is gone from the result, so the command removes it before passing
        // the name. The values 353 and 333 come from the command, not from the fields set here.
        Assert.Equal("<Patient id=\"4711\" last=\"Nordmann\" first=\"Ola\" worklist=\"worklist.xml\" size=\"353 333\"/>",
            Encoding.UTF8.GetString(result.PatientXml));
        // The command deletes the XML file the plugin wrote once it has read the bytes.
        Assert.False(File.Exists(_dir + "\\FacadData.xml"));
    }

    [Fact]
    public void GenerateFacadXml_WithoutFacadPath_IsReportedAsNotWorking()
    {
        var command = new GenerateFacadXml.Command
        {
            FacadXml = new FacadXmlCommand { PathToFolder = _dir, PatientId = "4711" }
        };

        // Without PathToExe, the command fails with the same not-working message as the start
        // command.
        var error = Assert.Throws<CoreException>(() => command.Send());
        Assert.Equal(Rallavik.Service.i18n.Xray.Msg_XrayNotWorking, error.Message);
    }

    public void Dispose()
    {
        // The recursive delete also removes the files left by the commands and the script.
        Directory.Delete(_dir, true);
    }
}
