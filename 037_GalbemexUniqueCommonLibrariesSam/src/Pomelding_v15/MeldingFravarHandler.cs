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
   /// MeldingFravar message handler
   /// </summary>
   public class MeldingFravarHandler : poKomponentHandlerBaseV15, IMeldingFravarHandler
   {
      /// <summary>
      /// Stays null when the stream was read only by the version 1.4 fallback. Push and Target
      /// calls then throw MandatoryTagMissingException.
      /// </summary>
      private readonly MeldingFravar _meldingFravar = null;

      /// <summary>
      /// Creates a new MeldingFravarHandler object skeleton.
      /// Use the SerializeMessage() or WriteMessage() method to create the xml.
      /// </summary>
      /// <example>
      /// #VERSION 2.3
      /// <![CDATA[
      /// //Create new MeldingFravarHandler skelleton
      /// _meldingFravar = new MeldingFravarHandler();
      /// 
      /// //write xml to file
      /// StreamWriter xmlOut = File.CreateText("../../MeldingFravarPOComponent.xml");
      /// _meldingFravar.WriteMessage(xmlOut);
      /// xmlOut.Flush();
      /// xmlOut.Close();
      /// ]]>
      /// </example>
      public MeldingFravarHandler()
      {
         // Created before the push, because pushing a null root throws.
         _meldingFravar = new MeldingFravar();
         PushMeldingFravar();
      }

      /// <summary>
      /// Creates a new MeldingFravarHandler object target on xmlStream. 
      /// Use this MeldingFravarHandler object to read out values in the specified xmlStream
      /// </summary>
      /// <param name="xmlStream">stream containg MeldingFravar xml structure</param>
      /// <param name="verifySchema">Set true to verify message against schema</param>
      public MeldingFravarHandler(Stream xmlStream, bool verifySchema)
      {
         // Any failure to read, validate or push here sends the same stream to the version 1.4
         // reader.
         try {
                _meldingFravar = DeserializeMessage<MeldingFravar>(xmlStream, verifySchema);
            PushMeldingFravar();
         }
         catch(Exception) {
            try {
               // The stream is passed on unchanged, in whatever state the failed read left it.
               _compability_v14 = new PoV14MeldingFravarHandlerObsolete( xmlStream,verifySchema);
            }
            catch(Exception) { }
            // When the version 1.4 reader also failed, its error is discarded. The bare throw
            // rethrows the version 1.5 exception.
            if (_compability_v14 == null) {
               throw;
            }
         }
      }

      /// <summary>
      /// Sets the MeldingFravar structure as the target for the next read/write operation. 
      /// </summary>
      protected MeldingFravar PushMeldingFravar()
      {
         // Null here means only the version 1.4 fallback holds the message.
         if (_meldingFravar == null)
         {
            throw new MandatoryTagMissingException("MeldingFravar");
         }
         // Pushed again on every call, with no check for duplicates.
         TargetStack.Push(_meldingFravar);
         return _meldingFravar;
      }

      /// <summary>
      /// Makes the root the current target again after working in child elements.
      /// </summary>
      public void TargetMeldingFravar()
      {
         PushMeldingFravar();
      }

      // =======================================================================================
      //    poKomponentHandlerBase method overrides 
      // =======================================================================================    
      #region poKomponentHandlerBase method overrides

      /// <summary>
      /// Name of root xml node: MeldingFravar
      /// </summary>
      protected override object RootNode
      {
         get { return _meldingFravar; }
      }

      /// <summary>
      /// MeldingFravar xml namespace.
      /// </summary>
      protected override string SerializeToNamespace
      {
         // Must equal the namespace of the schema added in SchemaSet.
         get { return "http://www.kith.no/xmlstds/po/MeldingFravar/2009-06-30"; }
      }

      /// <summary>
      /// MeldingFravar xml schema location.
      /// </summary>
      protected override string SchemaLocation
      {
         get { return "MeldingFravar-v1.5.xsd"; }
      }

      /// <summary>
      /// Schemaset containing all schemas used to verify message.
      /// </summary>
      protected override XmlSchemaSet SchemaSet
      {
         get
         {
            // A fresh set is built per access, so callers cannot affect each other's validation.
            XmlSchemaSet schemaSet = new XmlSchemaSet();
            // Schema references are resolved through XmlResourceResolver instead of the default
            // resolver.
            schemaSet.XmlResolver = new XmlResourceResolver();
            schemaSet.Add(Namespaces.PoMeldingFravar_v15_2009_06_30.schema);
            return schemaSet;
         }
      }
      #endregion

      // =======================================================================================
      //    ICommonHandler Members
      // =======================================================================================    
      #region ICommonMessage Members

      /// <summary>
      /// Xml root node message type.
      /// </summary>
      public override MessageType MessageType
      {
          get { return MessageType.FRAVARSMELDING; }
      }

      /// <summary>
      /// Version of message.
      /// </summary>
      public override MessageVersion MessageVersion
      {
         get { return MessageVersion.v15; }
      }
      #endregion
   }
}
