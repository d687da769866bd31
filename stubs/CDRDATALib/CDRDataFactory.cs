// Stand-in for the CDRDATALib COM server (Schick/Onepix CDR imaging database; an imaging program, not rebuilt).
// Queries run against an image database that holds no patients here: every query finds 0 records.
using System;

namespace CDRDATALib
{
    public enum SEARCH_LEVEL
    {
        SEARCH_PATIENT_LEVEL = 0,
        SEARCH_STUDY_LEVEL = 1,
        SEARCH_SERIES_LEVEL = 2,
        SEARCH_IMAGE_LEVEL = 3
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
    }

    public interface ICDRDataQuery
    {
        string Patient_IDNumber { get; set; }
        string Patient_UID { get; set; }
        string Study_UID { get; set; }
        string Series_UID { get; set; }
        int DoQuery(SEARCH_LEVEL level);
        object GetData(int index);
    }

    public class CDRDataQuery : ICDRDataQuery
    {
        public string Patient_IDNumber { get; set; }
        public string Patient_UID { get; set; }
        public string Study_UID { get; set; }
        public string Series_UID { get; set; }

        public int DoQuery(SEARCH_LEVEL level) => 0;

        public object GetData(int index) => throw new IndexOutOfRangeException("The query holds no record " + index + ".");
    }

    public class CDRDataFactoryClass
    {
        public ICDRDataQuery CreateDataQuery() => new CDRDataQuery();
    }
}
