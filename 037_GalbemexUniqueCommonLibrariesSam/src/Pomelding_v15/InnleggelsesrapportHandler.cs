using System.IO;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces;
using Namespaces = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Namespaces;
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Enums;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15
{

   /// <summary>
   /// Innleggelsesrapport message handler
   /// </summary>
   public class InnleggelsesrapportHandler : poKomponentHandlerBaseV15, IInnleggelsesrapportHandler
   {
      /// <summary>
      /// Stays null when the stream was read only through the version 1.4 fallback. Push and Target
      /// calls then throw MandatoryTagMissingException.
      /// </summary>
      private readonly Innleggelsesrapport _innleggelsesrapport = null;

      /// <summary>
      /// Creates a new InnleggelsesrapportHandler object skeleton.
      /// Use the SerializeMessage() or WriteMessage() method to create the xml.
      /// </summary>
      /// <example>
      /// #VERSION 2.3
      /// <![CDATA[
      /// //Create new InnleggelsesrapportHandler skelleton
      /// _innleggelsesrapport = new InnleggelsesrapportHandler();
      /// 
      /// //write xml to file
      /// StreamWriter xmlOut = File.CreateText("../../InnleggelsesrapportPOComponent.xml");
      /// _innleggelsesrapport.WriteMessage(xmlOut);
      /// xmlOut.Flush();
      /// xmlOut.Close();
      /// ]]>
      /// </example>
      public InnleggelsesrapportHandler()
      {
         // Created before the push, because pushing a null root throws.
         _innleggelsesrapport = new Innleggelsesrapport();
         PushInnleggelsesrapport();
      }

      /// <summary>
      /// Creates a new InnleggelsesrapportHandler object target on xmlStream. 
      /// Use this InnleggelsesrapportHandler object to read out values in the specified xmlStream
      /// </summary>
      /// <param name="xmlStream">stream containg Innleggelsesrapport xml structure</param>
      /// <param name="verifySchema">Set true to verify message against schema</param>
      public InnleggelsesrapportHandler(Stream xmlStream, bool verifySchema)
      {
        // A failure to deserialize, validate or push sends the same stream to the version 1.4
        // reader.
        try {
                _innleggelsesrapport = DeserializeMessage<Innleggelsesrapport>(xmlStream, verifySchema);
            PushInnleggelsesrapport();
         }
         catch(Exception) {
            try {
               // The stream is passed on in whatever position the failed 1.5 read left it.
               _compability_v14 = new PoV14InnleggelsesrapportHandlerObsolete( xmlStream,verifySchema);
            }
            catch(Exception) { }
            // Only a null 1.4 handler restores the failure. The bare throw then rethrows the
            // version 1.5 exception, and the 1.4 error is dropped.
            if (_compability_v14 == null) {
               throw;
            }
         }
      }

      /// <summary>
      /// Sets the Innleggelsesrapport structure as the target for the next read/write operation. 
      /// </summary>
      protected Innleggelsesrapport PushInnleggelsesrapport()
      {
         // Null means the message is held only by the version 1.4 fallback.
         if (_innleggelsesrapport == null)
         {
            throw new MandatoryTagMissingException("Innleggelsesrapport");
         }
         // Pushing does not check for duplicates, so repeated calls stack the root more than once.
         TargetStack.Push(_innleggelsesrapport);
         return _innleggelsesrapport;
      }

      // =======================================================================================
      //    poKomponentHandlerBase method overrides 
      // =======================================================================================    
      #region poKomponentHandlerBase method overrides

      /// <summary>
      /// Name of root xml node: Innleggelsesrapport
      /// </summary>
      protected override object RootNode
      {
         get { return _innleggelsesrapport; }
      }

      /// <summary>
      /// Innleggelsesrapport xml namespace.
      /// </summary>
      protected override string SerializeToNamespace
      {
         // This must match the namespace of the schema added in SchemaSet, or serialized output
         // will not validate.
         get { return "http://www.kith.no/xmlstds/po/Innleggelsesrapport/2009-06-30"; }
      }

      /// <summary>
      /// Innleggelsesrapport xml schema location.
      /// </summary>
      protected override string SchemaLocation
      {
         get { return "Innleggelsesrapport-v1.5.xsd"; }
      }

      /// <summary>
      /// Schemaset containing all schemas used to verify message.
      /// </summary>
      protected override XmlSchemaSet SchemaSet
      {
         get
         {
            // A fresh set is built for each access, so callers may change it without affecting
            // later validations.
            XmlSchemaSet schemaSet = new XmlSchemaSet();
            // Schema references are loaded through XmlResourceResolver rather than the default
            // resolver.
            schemaSet.XmlResolver = new XmlResourceResolver();
            schemaSet.Add(Namespaces.PoInnleggelsesrapport_v15_2009_06_30.schema);
            return schemaSet;
         }
      }
      #endregion

      // =======================================================================================
      //    ICommonHandler Members
      // =======================================================================================    
      #region ICommonMessage Members
      
      /// <summary>
      /// XmlRootnote messagetype.
      /// </summary>
      public override MessageType MessageType
      {
          get { return MessageType.INNLEGGELSESRAPPORT; }
      }

      /// <summary>
      /// Version of message.
      /// </summary>
      public override MessageVersion MessageVersion
      {
         get { return MessageVersion.v15; }
      }

      #endregion

      #region ICommonHandler Target methods

      /// <summary>
      /// Resets the current target to the message root.
      /// </summary>
      public void TargetInnleggelsesrapport()
      {
         PushInnleggelsesrapport();
      }

      #endregion
   }
}
