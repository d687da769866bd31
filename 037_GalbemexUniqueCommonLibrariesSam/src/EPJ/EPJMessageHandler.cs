/*
 * Reads and writes EPJ component metadata on the object returned by
 * GetTarget<IMetaInfoContainer>(). The public instance methods resolve that target and pass it to
 * protected static overloads. Those overloads reach into the container by reflection on
 * "__"-prefixed field names rather than through the interface. A container type therefore needs
 * public fields with exactly these names: GetField without binding flags finds only public fields,
 * and a missing one returns null, so the following SetValue or GetValue throws
 * NullReferenceException.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ
{

    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt.XmlClasses;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

    /// <summary>
    /// Base class for all EPJ messages. 
    /// </summary>
    public abstract class EPJMessageHandler : MessageHandler
    {
        #region | MetaInfo |

        /// <summary>
        /// Get the meta information for a message
        /// </summary>
        public void GetMetaInfo(out basiskomponenttype? basiskomponenttype, out string komponenttype,
                                out informasjonskategori? informasjonskategori, out string komponentID, out string referanseViktigTilleggsinfo)
        {
            // The target is resolved on every call, so the values come from whatever container
            // GetTarget returns at that moment.
            GetMetaInfo(GetTarget<IMetaInfoContainer>(), out basiskomponenttype, out komponenttype, out informasjonskategori, out komponentID, out referanseViktigTilleggsinfo);
        }

        /// <param name="komponentId">This value is optional, if null is sendt the MessageHandler will generate an id.</param>
        public void AddMetaInfo(string komponentId, string referanseViktigTilleggsinfo)
        {
            AddMetaInfo(GetTarget<IMetaInfoContainer>(), komponentId, referanseViktigTilleggsinfo);
        }

        /// <summary>
        /// This overload generates the KomponentId.
        /// </summary>
        public void AddMetaInfo(string referanseViktigTilleggsinfo)
        {
            // Passing null lets the static overload skip the __komponentID write.
            AddMetaInfo(null, referanseViktigTilleggsinfo);
        }

        /// <param name="komponentId">This value is optional, if null is sent the MessageHandler will generate an id.</param>
        protected static void AddMetaInfo(IMetaInfoContainer metaObject, string komponentId, string referanseViktigTilleggsinfo)
        {
            // A null or empty id leaves the current __komponentID as it is instead of clearing it.
            if (!string.IsNullOrEmpty(komponentId))
                metaObject.GetType().GetField("__komponentID").SetValue(metaObject, komponentId);

            // This is written unconditionally, so passing null overwrites any earlier value.
            metaObject.GetType().GetField("__referanseViktigTilleggsinfo").SetValue(metaObject, referanseViktigTilleggsinfo);
        }

        protected static void GetMetaInfo(IMetaInfoContainer metaObject, out basiskomponenttype? basiskomponenttype, out string komponenttype,
                                          out informasjonskategori? informasjonskategori, out string komponentId, out string referanseViktigTilleggsinfo)
        {
            basiskomponenttype = null;
            // The Specified flag decides the result. When it is false the enum field is ignored
            // and the out value stays null, even though the field still holds some enum value. The
            // (bool) unbox throws InvalidCastException if the field is not a bool.
            if ((bool)metaObject.GetType().GetField("__basiskomponenttypeSpecified").GetValue(metaObject))
                basiskomponenttype = (Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses.basiskomponenttype?)metaObject.GetType().GetField("__basiskomponenttype").GetValue(metaObject);

            // There is no Specified flag here, so an unset field comes back as null.
            komponenttype = (string)metaObject.GetType().GetField("__komponenttype").GetValue(metaObject);

            informasjonskategori = null;
            if ((bool)metaObject.GetType().GetField("__informasjonskategoriSpecified").GetValue(metaObject))
                informasjonskategori = (Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses.informasjonskategori?)metaObject.GetType().GetField("__informasjonskategori").GetValue(metaObject);

            // This is read back as stored and may be null if AddMetaInfo was never given an id.
            komponentId = (string)metaObject.GetType().GetField("__komponentID").GetValue(metaObject);
            referanseViktigTilleggsinfo = (string)metaObject.GetType().GetField("__referanseViktigTilleggsinfo").GetValue(metaObject);
        }

        #endregion
    }
}
