using System.IO;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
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
   /// poOrienteringOmTjenesteTilbud message handler
   /// </summary>
   public class OrienteringOmTjenestetilbudHandler : poKomponentHandlerBaseV15, IOrienteringOmTjenestetilbudHandler
   {
      /// <summary>
      /// Stays null when a stream was read only through the version 1.4 fallback. After that, every
      /// Push and Target call on this handler throws MandatoryTagMissingException.
      /// </summary>
      private readonly OrienteringOmTjenestetilbud _handler = null;

      /// <summary>
      /// Creates a new OrienteringOmTjenestetilbudHandler object skeleton.
      /// Use the SerializeMessage() or WriteMessage() method to create the xml.
      /// </summary>
      /// <example>
      /// #VERSION 2.3
      /// <![CDATA[
      /// //Create new OrienteringOmTjenestetilbudHandler skelleton
      /// _orienteringOmTjenestetilbud = new OrienteringOmTjenestetilbudHandler();
      /// 
      /// //write xml to file
      /// StreamWriter xmlOut = File.CreateText("../../OrienteringOmTjenestetilbudPOComponent.xml");
      /// _orienteringOmTjenestetilbud.WriteMessage(xmlOut);
      /// xmlOut.Flush();
      /// xmlOut.Close();
      /// ]]>
      /// </example>
      public OrienteringOmTjenestetilbudHandler()
      {
         // The root object must exist before it is pushed. Otherwise the push throws
         // MandatoryTagMissingException.
         _handler = new OrienteringOmTjenestetilbud();
         // The root is pushed first so the first read or write works on the whole message.
         PushOrienteringOmTjenestetilbud();
      }

      /// <summary>
      /// Creates a new OrienteringOmTjenestetilbudHandler object target on xmlStream. 
      /// Use this OrienteringOmTjenestetilbudHandler object to read out values in the specified xmlStream
      /// </summary>
      /// <param name="xmlStream">stream containg OrienteringOmTjenestetilbud xml structure</param>
      /// <param name="verifySchema">Set true to verify message against schema</param>
      public OrienteringOmTjenestetilbudHandler(Stream xmlStream, bool verifySchema)
      {
         // The version 1.5 read is tried first, and the version 1.4 reader is used only when
         // anything in this block throws. A schema failure with verifySchema set counts as a
         // failure too.
         try {
                _handler = DeserializeMessage<OrienteringOmTjenestetilbud>(xmlStream, verifySchema);
            PushOrienteringOmTjenestetilbud();
         }
         catch(Exception) {
            // The same stream object goes to the version 1.4 reader exactly as the failed read
            // left it.
            try {
               // On success this handler keeps no version 1.5 data and puts nothing on the target
               // stack.
               _compability_v14 = new PoV14OrienteringOmTjenestetilbudHandlerObsolete( xmlStream,verifySchema);
            }
            catch(Exception) { }
            // The bare throw rethrows the original version 1.5 exception. Any version 1.4 error is
            // swallowed, so callers only see why the 1.5 read failed.
            if (_compability_v14 == null) {
               throw;
            }
         }
      }

      /// <summary>
      /// Sets the OrienteringOmTjenestetilbud structure as the target for the next read/write operation. 
      /// </summary>
      protected OrienteringOmTjenestetilbud PushOrienteringOmTjenestetilbud()
      {
         // Null here means only the version 1.4 fallback holds the message.
         if (_handler == null)
         {
            throw new MandatoryTagMissingException("OrienteringOmTjenestetilbud");
         }
         // Each call pushes the root again, so repeated calls stack the same object several times.
         TargetStack.Push(_handler);
         return _handler;
      }

      // =======================================================================================
      //    poKomponentHandlerBase method overrides 
      // =======================================================================================    
      #region poKomponentHandlerBase method overrides

      /// <summary>
      /// Name of root xml node: OrienteringOmTjenestetilbud
      /// </summary>
      protected override object RootNode
      {
         get { return _handler; }
      }

      /// <summary>
      /// OrienteringOmTjenestetilbud xml namespace.
      /// </summary>
      protected override string SerializeToNamespace
      {
         // The namespace and the schema below must belong to the same 1.5 standard. If one is
         // changed alone, written messages will fail their own validation.
         get { return "http://www.kith.no/xmlstds/po/OrienteringOmTjenestetilbud/2009-06-30"; }
      }

      /// <summary>
      /// OrienteringOmTjenestetilbud xml schema location.
      /// </summary>
      protected override string SchemaLocation
      {
         get { return "OrienteringOmTjenestetilbud-v1.5.xsd"; }
      }

      /// <summary>
      /// Schemaset containing all schemas used to verify message.
      /// </summary>
      protected override XmlSchemaSet SchemaSet
      {
         get
         {
            // A new set is built on every get, so changes to a returned set never reach later
            // validations.
            XmlSchemaSet schemaSet = new XmlSchemaSet();
            // Schema references are resolved through this resolver instead of the default
            // XmlUrlResolver.
            schemaSet.XmlResolver = new XmlResourceResolver();
            schemaSet.Add(Namespaces.PoOrienteringOmTjenestetilbud_v15_2009_06_30.schema);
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
          get { return MessageType.ORIENTERING_TJENESTETILBUD; }
      }

      /// <summary>
      /// Version of message.
      /// </summary>
      public override MessageVersion MessageVersion
      {
         get { return MessageVersion.v15; }
      }
      #endregion

      // =======================================================================================
      //    ICommonMessage Members
      // =======================================================================================    
      #region ICommonHandler Target methods

      public void TargetOrienteringOmTjenesteTilbud()
      {
         // Makes the root the current target again, for example after working in a child element.
         PushOrienteringOmTjenestetilbud();
      }

      #endregion

   }
}
