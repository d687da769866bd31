// For its implementer OpusXmlGenerator: the XML export generators.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Xml;

namespace OPUS.General.Xml
{
    /// <summary>
    /// SetupDataSet returns a DataSet built from a schema Stream, which can then be passed to
    /// PrepareXmlDocument; ErrorCodes returns a list of the ErrorCode values above.
    /// </summary>
    public interface IXmlGenerator
    {
        DataSet SetupDataSet(Stream xmlSchema, DataSet ds);
        XmlDocument PrepareXmlDocument(DataSet ds);
        List<ErrorCode> ErrorCodes();
        Boolean Write();
        Boolean Write(Boolean removeRootElement);
    }
}
