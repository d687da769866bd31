using System;
using System.Collections.Generic;

namespace Rallavik.Service.Domain.Features.XRay;

/// <summary>
/// One study of a patient, holding its series. Series starts as an empty list, so images can be
/// added through it without a null check.
/// </summary>
public class XRayStudy
{
    public string UID { get; set; }
    public DateTime Date { get; set; }
    public string StudyID { get; set; }
    public string Accession { get; set; }
    public string Description { get; set; }
    public string Comments { get; set; }
    public string ViewSetUID { get; set; }
    public string ReferringPhysician { get; set; }
    public List<XraySeries> Series { get; set; }

    public XRayStudy()
    {
        Series = new List<XraySeries>();
    }
}
