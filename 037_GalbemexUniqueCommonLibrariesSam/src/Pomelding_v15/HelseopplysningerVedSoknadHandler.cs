using System.IO;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces;
using Namespaces = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Namespaces;
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Enums;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15
{

   /// <summary>
   /// HelseopplysningerVedSoknad message handler
   /// </summary>
   public class HelseopplysningerVedSoknadHandler : poKomponentHandlerBaseV15, IHelseopplysningerVedSoknadHandler
   {
      /// <summary>
      /// Assigned only by the constructors. Unlike the other version 1.5 handlers, this one has no
      /// version 1.4 fallback.
      /// </summary>
      private readonly HelseopplysningerVedSoknad _helseopplysningerVedSoknad = null;

      /// <summary>
      /// Creates a new HelseopplysningerVedSoknadHandler object skeleton.
      /// Use the SerializeMessage() or WriteMessage() method to create the xml.
      /// </summary>
      /// <example>
      /// #VERSION 2.3
      /// <![CDATA[
      /// //Create new HelseopplysningerVedSoknadHandler skelleton
      /// _helseopplysningerVedSoknad = new HelseopplysningerVedSoknadHandler();
      /// 
      /// //write xml to file
      /// StreamWriter xmlOut = File.CreateText("../../HelseopplysningerVedSoknadPOComponent.xml");
      /// _helseopplysningerVedSoknad.WriteMessage(xmlOut);
      /// xmlOut.Flush();
      /// xmlOut.Close();
      /// ]]>
      /// </example>
      public HelseopplysningerVedSoknadHandler()
      {
         // Created before the push, because pushing a null root throws
         // MandatoryTagMissingException.
         _helseopplysningerVedSoknad = new HelseopplysningerVedSoknad();
         // The root goes on the target stack first so later reads and writes start at the top of
         // the message.
         PushHelseopplysningerVedSoknad();
      }

      /// <summary>
      /// Creates a new HelseopplysningerVedSoknadHandler object target on xmlStream. 
      /// Use this HelseopplysningerVedSoknadHandler object to read out values in the specified xmlStream
      /// </summary>
      /// <param name="xmlStream">stream containg HelseopplysningerVedSoknad xml structure</param>
      /// <param name="verifySchema">Set true to verify message against schema</param>
      public HelseopplysningerVedSoknadHandler(Stream xmlStream, bool verifySchema)
      {
         // Any deserialization or schema error propagates straight to the caller. No other version
         // is tried.
         _helseopplysningerVedSoknad = DeserializeMessage<HelseopplysningerVedSoknad>(xmlStream, verifySchema);
         // Runs only if deserialization returned without throwing.
         PushHelseopplysningerVedSoknad();
      }

      /// <summary>
      /// Sets the HelseopplysningerVedSoknad structure as the target for the next read/write operation. 
      /// </summary>
      protected HelseopplysningerVedSoknad PushHelseopplysningerVedSoknad()
      {
         // Guards against deserialization returning null without throwing.
         if (_helseopplysningerVedSoknad == null)
         {
            throw new MandatoryTagMissingException("HelseopplysningerVedSoknad");
         }
         // No duplicate check is made, so every call adds another entry for the same root.
         TargetStack.Push(_helseopplysningerVedSoknad);
         return _helseopplysningerVedSoknad;
      }

      // =======================================================================================
      //    poKomponentHandlerBase method overrides 
      // =======================================================================================    
      #region poKomponentHandlerBase method overrides

      /// <summary>
      /// Name of root xml node: HelseopplysningerVedSoknad
      /// </summary>
      protected override object RootNode
      {
         get { return _helseopplysningerVedSoknad; }
      }

      /// <summary>
      /// HelseopplysningerVedSoknad xml namespace.
      /// </summary>
      protected override string SerializeToNamespace
      {
         // Must agree with the namespace of the schema loaded in SchemaSet.
         get { return "http://www.kith.no/xmlstds/po/HelseopplysningerVedSoknad/2009-06-30"; }
      }

      /// <summary>
      /// HelseopplysningerVedSoknad xml schema location.
      /// </summary>
      protected override string SchemaLocation
      {
         get { return "HelseopplysningerVedSoknad-v1.5.xsd"; }
      }

      /// <summary>
      /// Schemaset containing all schemas used to verify message.
      /// </summary>
      protected override XmlSchemaSet SchemaSet
      {
         get
         {
            // Built anew on each get, so no schema set state is shared between validations.
            XmlSchemaSet schemaSet = new XmlSchemaSet();
            // Schema references are resolved by XmlResourceResolver, not by the default resolver.
            schemaSet.XmlResolver = new XmlResourceResolver();
            schemaSet.Add(Namespaces.PoHelseopplysningerVedSoknad_v15_2009_06_30.schema);
            return schemaSet;
         }
      }
      #endregion

      // =======================================================================================
      //    ICommonHandler Members
      // =======================================================================================    
      #region ICommonMessage Members
      /// <summary>
      /// Xml root node messageype.
      /// </summary>
      public override MessageType MessageType
      {
          // The value is reported as given and is what ICommonMessage callers use to classify this
          // message.
          get { return MessageType.KONSULTASJON; }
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
      /// Makes the root the current target again.
      /// </summary>
      public void TargetHelseopplysningerVedSoknad()
      {
         PushHelseopplysningerVedSoknad();
      }

      #endregion
   }
}
