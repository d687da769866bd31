// Typed DataSet for its callers (008's ctrlCommunicationEditor, 032's UICommunication): the table and columns
// they read and write. It is the XML that communication templates and items keep in TemplateContentXML /
// CommunicationContentXML (GetXml, ReadXml).
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class dsCommunicationContent : DataSet
    {
        public dsCommunicationContent()
        {
            DataSetName = "dsCommunicationContent";
            DataTable content = Tables.Add("Content");
            content.Columns.Add("Header", typeof(string));
            content.Columns.Add("Address", typeof(string));
            content.Columns.Add("Body", typeof(string));
            content.Columns.Add("Footer", typeof(string));
            content.Columns.Add("DefaultFont", typeof(string));
        }
    }
}
