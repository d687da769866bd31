// Stand-in for the CDRDATALib COM server (Schick/Onepix CDR imaging database; an imaging program, not rebuilt).
// Queries run against an image database that holds no patients here: every query finds 0 records.
using System;

namespace CDRDATALib
{
    public enum SEARCH_LEVEL
    {
        SEARCH_PATIENT_LEVEL = 0,
        SEARCH_STUDY_LEVEL = 1,
        // The name 007's CDR calls for the study level.
        STUDY_LEVEL = 1,
        SEARCH_SERIES_LEVEL = 2,
        SEARCH_IMAGE_LEVEL = 3,
        // The name 007's ctlCdrPreview calls for the image level.
        IMAGE_LEVEL = 3
    }

    public interface ICDRPatient
    {
        string UID { get; }
        string FirstName { get; }
        string LastName { get; }
        string IDNumber { get; }
        string OtherID { get; }
        string Sex { get; }
        DateTime BirthDate { get; }
        string Comments { get; }
    }

    public interface ICDRStudy
    {
        string UID { get; }
        DateTime Date { get; }
        string StudyID { get; }
        string Accession { get; }
        string Description { get; }
        string Comments { get; }
        string ViewSetUID { get; }
        string ReferringPhysician { get; }
    }

    public interface ICDRSeries
    {
        string UID { get; }
    }

    public interface ICDRImage
    {
        string UID { get; }
        string ImageType { get; }
        string ImageFileName { get; }
        bool LoadImageData();
        // Called by 007's ctlCdrPreview: the image as an OLE picture, its acquisition date and sensor.
        object Picture { get; }
        DateTime AcqDate { get; }
        string SensorType { get; }
    }

    /// <summary>One slot of a view set (007's ctlCdrPreview): where its image stands on the 1024x768 layout.</summary>
    public interface CDRViewSetItem
    {
        string ImageUID { get; }
        string SeriesUID { get; }
        int ViewRectLeft { get; }
        int ViewRectTop { get; }
        int ViewRectWidth { get; }
        int ViewRectHeight { get; }
        int CaptionHeight { get; }
    }

    /// <summary>A study's view set: its slots; Load finds none here (the image database holds no studies).</summary>
    public interface ICDRViewSet : System.Collections.IEnumerable
    {
        bool Load(string viewSetUID);
    }

    public class CDRViewSet : ICDRViewSet
    {
        private readonly System.Collections.Generic.List<CDRViewSetItem> _items = new System.Collections.Generic.List<CDRViewSetItem>();
        public bool Load(string viewSetUID) { _items.Clear(); return false; }
        public System.Collections.IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    /// <summary>The data factory as 007's ctlCdrPreview creates it (ProgId CDRDATALib.CDRDataFactory.1); New CDRDataFactory
    /// (007's CDR) creates the class named by CoClass, the stand-in below.</summary>
    [System.Runtime.InteropServices.ComImport, System.Runtime.InteropServices.Guid("6E1C2A7B-3D4F-4B8E-9A21-5C7D8E9F0A13"),
     System.Runtime.InteropServices.CoClass(typeof(CDRDataFactoryClass))]
    public interface CDRDataFactory
    {
        ICDRViewSet CreateUnassignedViewSet();
        ICDRDataQuery CreateDataQuery();
    }

    public interface ICDRDataQuery
    {
        string Patient_IDNumber { get; set; }
        string Patient_UID { get; set; }
        string Study_UID { get; set; }
        string Series_UID { get; set; }
        int DoQuery(SEARCH_LEVEL level);
        object GetData(int index);
        // Called by 007's ctlCdrPreview.
        string Image_UID { get; set; }
        void Clear();
        int DoRetrieval(SEARCH_LEVEL level);
    }

    public class CDRDataQuery : ICDRDataQuery
    {
        public string Patient_IDNumber { get; set; }
        public string Patient_UID { get; set; }
        public string Study_UID { get; set; }
        public string Series_UID { get; set; }

        public string Image_UID { get; set; }

        public int DoQuery(SEARCH_LEVEL level) => 0;

        public void Clear() { Patient_IDNumber = Patient_UID = Study_UID = Series_UID = Image_UID = null; }

        public int DoRetrieval(SEARCH_LEVEL level) => 0;

        public object GetData(int index) => throw new IndexOutOfRangeException("The query holds no record " + index + ".");
    }

    [System.Runtime.InteropServices.ProgId("CDRDATALib.CDRDataFactory.1")]
    public class CDRDataFactoryClass : CDRDataFactory
    {
        public ICDRDataQuery CreateDataQuery() => new CDRDataQuery();
        public ICDRViewSet CreateUnassignedViewSet() => new CDRViewSet();
    }
}
