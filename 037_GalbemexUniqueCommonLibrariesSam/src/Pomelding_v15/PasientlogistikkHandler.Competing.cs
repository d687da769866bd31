/*
 * Builds or reads a Pasientlogistikk message and steers reads and writes through the TargetStack
 * shared with the base class. The parameterless constructor creates an empty root, while the
 * stream constructor deserializes one and falls back to a v1.4 handler if that fails. Both
 * constructors push the root so it becomes the current target. Each child kind has a Target method
 * that pushes the existing child and an Add method that creates a new child, attaches it to the
 * current Pasientlogistikk target and pushes it. GetPasientlogistikk reports which of the five
 * children are present.
 */
using System.IO;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces;
using Namespaces = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Namespaces;
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Enums;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15
{

   /// <summary>
   /// poPasientlogistikk message handler
   /// </summary>
   public class PasientlogistikkHandler : poKomponentHandlerBase, IPasientlogistikkHandler
   {
      /// <summary>
      /// Set only in the constructors; it stays null when the v1.4 fallback was used, and then
      /// PushPasientlogistikk throws.
      /// </summary>
      private readonly Pasientlogistikk _pasientlogistikk = null;

      /// <summary>
      /// Creates a new PasientlogistikkHandler object skeleton.
      /// Use the SerializeMessage() or WriteMessage() method to create the xml.
      /// </summary>
      /// <example>
      /// #VERSION 2.3
      /// <![CDATA[
      /// //Create new PasientlogistikkHandler skelleton
      /// _pasientlogistikk = new PasientlogistikkHandler();
      /// 
      /// //write xml to file
      /// StreamWriter xmlOut = File.CreateText("../../PasientlogistikkPOComponent.xml");
      /// _pasientlogistikk.WriteMessage(xmlOut);
      /// xmlOut.Flush();
      /// xmlOut.Close();
      /// ]]>
      /// </example>
      public PasientlogistikkHandler()
      {
         _pasientlogistikk = new Pasientlogistikk();
         // Makes the new root the current target, so field writes go into it before WriteMessage
         // or SerializeMessage runs.
         PushPasientlogistikk();
      }

      /// <summary>
      /// Creates a new PasientlogistikkHandler object target on xmlStream. 
      /// Use this PasientlogistikkHandler object to read out values in the specified xmlStream
      /// </summary>
      /// <param name="xmlStream">stream containg poPasientlogistikk xml structure</param>
      /// <param name="verifySchema">Set true to verify message against schema</param>
      public PasientlogistikkHandler(Stream xmlStream, bool verifySchema)
      {
         try {
                // If deserialization throws, or returns null so that PushPasientlogistikk throws
                // MandatoryTagMissingException, control moves to the catch below.
                _pasientlogistikk = DeserializeMessage<Pasientlogistikk>(xmlStream, verifySchema);
            PushPasientlogistikk();
         }
         catch(Exception) {
            // Retries the same stream as a v1.4 message; any exception from this attempt is
            // swallowed, and success is judged by whether _compability_v14 was assigned.
            try {
               _compability_v14 = new PoV14PasientlogistikkHandlerObsolete( xmlStream,verifySchema);
            }
            catch(Exception) { }
            // The bare throw rethrows the original v1.5 exception from the outer catch, not the
            // v1.4 one, so callers see why the current format failed.
            if (_compability_v14 == null) {
               throw;
            }
         }
      }

      /// <summary>
      /// Sets the Pasientlogistikk structure as the target for the next read/write operation. 
      /// </summary>
      protected Pasientlogistikk PushPasientlogistikk()
      {
         // Guards against a null root, for example when the stream constructor took the v1.4 path.
         if (_pasientlogistikk == null)
         {
            throw new MandatoryTagMissingException("Pasientlogistikk");
         }
         // Pushes on every call, so calling TargetPasientlogistikk repeatedly stacks the same root
         // several times.
         TargetStack.Push(_pasientlogistikk);
         return _pasientlogistikk;
      }

      // =======================================================================================
      //    poKomponentHandlerBase method overrides 
      // =======================================================================================    
      #region poKomponentHandlerBase method overrides

      /// <summary>
      /// Name of root xml node: Pasientlogistikk
      /// </summary>
      protected override object RootNode
      {
         // Null when the message was read through the v1.4 fallback.
         get { return _pasientlogistikk; }
      }

      /// <summary>
      /// Pasientlogistikk xml namespace.
      /// </summary>
      protected override string SerializeToNamespace
      {
         get { return "http://www.kith.no/xmlstds/po/Pasientlogistikk/2009-06-30"; }
      }

      /// <summary>
      /// Pasientlogistikk xml schema location.
      /// </summary>
      protected override string SchemaLocation
      {
         get { return "Pasientlogistikk-v1.5.xsd"; }
      }

      /// <summary>
      /// Schemaset containing all schemas used to verify message.
      /// </summary>
      protected override XmlSchemaSet SchemaSet
      {
         // Builds a new schema set on every access.
         get
         {
            XmlSchemaSet schemaSet = new XmlSchemaSet();
            // The resolver is assigned before Add so that schemas imported or included by the main
            // schema are loaded through XmlResourceResolver.
            schemaSet.XmlResolver = new XmlResourceResolver();
            schemaSet.Add(Namespaces.PoPasientlogistikk_v15_2009_06_30.schema);
            return schemaSet;
         }
      }
      #endregion

      // =======================================================================================
      //    ICommonMessage Members
      // =======================================================================================    
      #region ICommonMessage Members

      /// <summary>
      /// Xml root node message type.
      /// </summary>
      public override MessageType MessageType
      {
          get { return MessageType.PASIENTLOGISTIKK; }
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

      public void TargetPasientlogistikk()
      {
         PushPasientlogistikk();
      }


      /// <summary>
      /// Each flag is true only when its child is non-null. For example, after
      /// AddOrienteringOmDodTarget on a fresh root, only hasOrienteringOmDod is true. Call this
      /// before the Target methods to learn which children exist.
      /// </summary>
      public void GetPasientlogistikk(out bool hasOrienteringOmDod, out bool hasMeldingOmUtskrevetPasient, out bool hasMeldingOmUtskrivngsklarPasient, out bool hasAvmeldingUtskrivningsklarPasient, out bool hasMeldingInnlagtPasient)
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();

         hasMeldingInnlagtPasient = target.__MeldingInnlagtPasient != null;
         hasAvmeldingUtskrivningsklarPasient = target.__AvmeldingUtskrivningsklarPasient != null;
         hasMeldingOmUtskrivngsklarPasient = target.__MeldingUtskrivningsklarPasient != null;
         hasMeldingOmUtskrevetPasient = target.__MeldingOmUtskrevetPasient != null;
         hasOrienteringOmDod = target.__OrienteringOmDod != null;
      }


      /// <summary>
      /// Pushes the existing child without checking whether it is null, and returns nothing; use
      /// GetPasientlogistikk first to confirm the child is present.
      /// </summary>
      public void TargetOrienteringOmDod()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         OrienteringOmDod newTarget = target.__OrienteringOmDod;
         PushTarget(newTarget);
      }

      /// <summary>
      /// Replaces any OrienteringOmDod already on the current Pasientlogistikk, then makes the new
      /// empty child the target for the fields that follow.
      /// </summary>
      public void AddOrienteringOmDodTarget()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         OrienteringOmDod newTarget = new OrienteringOmDod();
         target.__OrienteringOmDod = newTarget;
         PushTarget(newTarget);
      }

      /// <summary>
      /// The only child Target method that passes PushTarget's bool back to the caller.
      /// </summary>
      public bool TargetMeldingOmUtskrevetPasient()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         MeldingOmUtskrevetPasient newTarget = target.__MeldingOmUtskrevetPasient ;
         return PushTarget(newTarget);
      }

      /// <summary>
      /// Overwrites any existing MeldingOmUtskrevetPasient child before pushing the new one.
      /// </summary>
      public void AddMeldingOmUtskrevetPasientTarget()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         MeldingOmUtskrevetPasient newTarget = new MeldingOmUtskrevetPasient();
         target.__MeldingOmUtskrevetPasient = newTarget;
         PushTarget(newTarget);
      }

      /// <summary>
      /// Pushes whatever the property holds, including null when the child is absent.
      /// </summary>
      public void TargetMeldingUtskrivningsklarPasient()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         MeldingUtskrivningsklarPasient newTarget = target.__MeldingUtskrivningsklarPasient;
         PushTarget(newTarget);
      }

      /// <summary>
      /// Overwrites any existing MeldingUtskrivningsklarPasient child; the new empty child becomes
      /// the target.
      /// </summary>
      public void AddMeldingUtskrivningsklarPasientTarget()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         MeldingUtskrivningsklarPasient newTarget = new MeldingUtskrivningsklarPasient();
         target.__MeldingUtskrivningsklarPasient = newTarget;
         PushTarget(newTarget);
      }

      /// <summary>
      /// Reads the child from the current Pasientlogistikk target and pushes it as is.
      /// </summary>
      public void TargetAvmeldingUtskrivningsklarPasient()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         AvmeldingUtskrivningsklarPasient newTarget = target.__AvmeldingUtskrivningsklarPasient;
         PushTarget(newTarget);
      }

      /// <summary>
      /// Overwrites any existing AvmeldingUtskrivningsklarPasient child; the new empty child
      /// becomes the target.
      /// </summary>
      public void AddAvmeldingUtskrivningsklarPasientTarget()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         AvmeldingUtskrivningsklarPasient newTarget = new AvmeldingUtskrivningsklarPasient();
         target.__AvmeldingUtskrivningsklarPasient = newTarget;
         PushTarget(newTarget);
      }

      /// <summary>
      /// Reads the child from the current Pasientlogistikk target and pushes it as is.
      /// </summary>
      public void TargetMeldingInnlagtPasient()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         MeldingInnlagtPasient newTarget = target.__MeldingInnlagtPasient;
         PushTarget(newTarget);
      }

      /// <summary>
      /// Overwrites any existing MeldingInnlagtPasient child; the new empty child becomes the
      /// target.
      /// </summary>
      public void AddMeldingInnlagtPasientTarget()
      {
         Pasientlogistikk target = GetTarget<Pasientlogistikk>();
         MeldingInnlagtPasient newTarget = new MeldingInnlagtPasient();
         target.__MeldingInnlagtPasient = newTarget;
         PushTarget(newTarget);
      }

      #endregion
   }
}
