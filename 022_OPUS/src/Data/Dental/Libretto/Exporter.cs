/*
 * These are three event-handler delegates with the (sender, args) shape. Only the status update
 * carries data, through StatusUpdatedEventArgs.
 */
using System;
using System.Drawing.Imaging;
using System.Resources;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Runtime.Remoting.Messaging;
using Ionic.Zip;

namespace OPUS.Data.Dental.Libretto
{
    public delegate void PatientWrittenToFileEventHandler(Object sender, EventArgs e);
    public delegate void StatusUpdatedEventHandler(Object sender, StatusUpdatedEventArgs e);
    public delegate void PreparedXmlDocumentEventHandler(Object sender, EventArgs e);
}
