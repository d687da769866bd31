/*
 * Pulls the PDF payload and its metadata out of a message that the base handler has parsed from
 * the stream, searching the content elements of the first document in the collection. The first
 * pdf:PdfInfo element found fills a PptHandlerDto; with none, every property stays null.
 */
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.PPT;

public class PptHandler : MsgHeadHandler
{
    public PptHandler(Stream originalMessageStream, bool validate) : base(originalMessageStream, validate){ }

    public PptHandlerDto GetPdfBase64()
    {
        var data = new PptHandlerDto();
        
        var pptBundles = ((MsgHead.XmlClasses.MsgHead)this.RootNode).__DocumentCollection[0].__RefDoc.__Content.Any;

        if (pptBundles != null)
        {
            foreach (var bundle in pptBundles)
            {
                // Name is the prefixed name, so the match depends on the sender using the pdf
                // prefix, not only the namespace.
                if(bundle.Name == "pdf:PdfInfo")
                {
                    // The indexer gives null when no element matches, so a missing child makes
                    // InnerText throw.
                    data.PdfData = bundle.GetElementsByTagName("pdf:Data")[0].InnerText;
                    data.IntegrationKey = bundle.GetElementsByTagName("pdf:IntegrationKey")[0].InnerText;
                    data.FileTimeUtc = bundle.GetElementsByTagName("pdf:FileTimeUtc")[0].InnerText;
                    data.FileName = bundle.GetElementsByTagName("pdf:FileName")[0].InnerText;
                    data.OrganizationNumber = bundle.GetElementsByTagName("pdf:OrganizationNumber")[0].InnerText;
                    break;
                }
            }
        }

        return data;
    }
    
    public class PptHandlerDto
    {
        public string FileName { get; set; }
        public string IntegrationKey { get; set; }
        public string PdfData { get; set; }
        public string FileTimeUtc { get; set; }
        public string OrganizationNumber { get; set; }
    }
}
