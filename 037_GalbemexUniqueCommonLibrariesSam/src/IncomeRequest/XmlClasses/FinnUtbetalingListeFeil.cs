/*
 * Root class of the error message: the finnUtbetalingListeFeil element in the service namespace,
 * with five optional child elements, each mapped to its own class. The public double-underscore
 * fields carry the serialized data, and the XmlIgnore properties give access to the same storage.
 * A child element is written only when its field is non-null.
 */
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses
{
        [System.SerializableAttribute()]
        [System.Xml.Serialization.XmlRootAttribute(ElementName = "finnUtbetalingListeFeil", Namespace = "http://nav.no/ekstern/virkemiddelokonomi/tjenester/utbetaling/v1", IsNullable = false)]
        public class finnUtbetalingListeFeil : ConvertToTypeBase {

            /// <summary>
            /// Namespace "" writes these child elements unqualified, unlike the root, which carries
            /// the service namespace; when reading, they must appear without a namespace to fill
            /// these fields.
            /// </summary>
            [System.Xml.Serialization.XmlElementAttribute(Type = typeof(BrukerIkkeFunnet), ElementName = "finnUtbetalingListebrukerIkkeFunnet", Namespace = "", IsNullable = false)]
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
            public BrukerIkkeFunnet __finnUtbetalingListebrukerIkkeFunnet;

            /// <summary>
            /// IsNullable=false on each field means a null field produces no element, so after
            /// deserializing only the fields whose elements were present are non-null.
            /// </summary>
            [System.Xml.Serialization.XmlElementAttribute(Type = typeof(IngenTilgangTilEnEllerFlereYtelser), ElementName = "finnUtbetalingListeingenTilgangTilEnEllerFlereYtelser", Namespace = "", IsNullable = false)]
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
            public IngenTilgangTilEnEllerFlereYtelser __finnUtbetalingListeingenTilgangTilEnEllerFlereYtelser;

            [System.Xml.Serialization.XmlElementAttribute(Type = typeof(UgyldigDato), ElementName = "finnUtbetalingListeugyldigDato", Namespace = "", IsNullable = false)]
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
            public UgyldigDato __finnUtbetalingListeugyldigDato;

            [System.Xml.Serialization.XmlElementAttribute(Type = typeof(UgyldigKombinasjonBrukerIdOgBrukertype), ElementName = "finnUtbetalingListeugyldigKombinasjonBrukerIdOgBrukertype", Namespace = "", IsNullable = false)]
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
            public UgyldigKombinasjonBrukerIdOgBrukertype __finnUtbetalingListeugyldigKombinasjonBrukerIdOgBrukertype;

            [System.Xml.Serialization.XmlElementAttribute(Type = typeof(BaksystemIkkeTilgjengelig), ElementName = "finnUtbetalingListebaksystemIkkeTilgjengelig", Namespace = "", IsNullable = false)]
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
            public BaksystemIkkeTilgjengelig __finnUtbetalingListebaksystemIkkeTilgjengelig;

            /// <summary>
            /// Each getter creates an empty instance when its field is null and stores it. If a
            /// message held only finnUtbetalingListebrukerIkkeFunnet, reading
            /// finnUtbetalingListeugyldigDato leaves two fields set, and serializing afterwards
            /// writes both elements.
            /// </summary>
            [System.Xml.Serialization.XmlIgnoreAttribute()]
            public BrukerIkkeFunnet finnUtbetalingListebrukerIkkeFunnet {
                get {
                    if (__finnUtbetalingListebrukerIkkeFunnet == null) {
                        __finnUtbetalingListebrukerIkkeFunnet = new BrukerIkkeFunnet();
                    }
                    return this.__finnUtbetalingListebrukerIkkeFunnet;
                }
                set {
                    this.__finnUtbetalingListebrukerIkkeFunnet = value;
                }
            }

            /// <summary>
            /// To find which error arrived, test the double-underscore fields for null; a property
            /// is never null, and reading it changes the message.
            /// </summary>
            [System.Xml.Serialization.XmlIgnoreAttribute()]
            public IngenTilgangTilEnEllerFlereYtelser finnUtbetalingListeingenTilgangTilEnEllerFlereYtelser {
                get {
                    if (__finnUtbetalingListeingenTilgangTilEnEllerFlereYtelser == null) {
                        __finnUtbetalingListeingenTilgangTilEnEllerFlereYtelser = new IngenTilgangTilEnEllerFlereYtelser();
                    }
                    return this.__finnUtbetalingListeingenTilgangTilEnEllerFlereYtelser;
                }
                set {
                    this.__finnUtbetalingListeingenTilgangTilEnEllerFlereYtelser = value;
                }
            }

            /// <summary>
            /// Setting a property to null removes that element from the next serialization; the
            /// next read through the getter creates an empty one again.
            /// </summary>
            [System.Xml.Serialization.XmlIgnoreAttribute()]
            public UgyldigDato finnUtbetalingListeugyldigDato {
                get {
                    if (__finnUtbetalingListeugyldigDato == null) {
                        __finnUtbetalingListeugyldigDato = new UgyldigDato();
                    }
                    return this.__finnUtbetalingListeugyldigDato;
                }
                set {
                    this.__finnUtbetalingListeugyldigDato = value;
                }
            }

            /// <summary>
            /// The setter stores the reference passed in, so later changes made through that
            /// reference show in this message.
            /// </summary>
            [System.Xml.Serialization.XmlIgnoreAttribute()]
            public UgyldigKombinasjonBrukerIdOgBrukertype finnUtbetalingListeugyldigKombinasjonBrukerIdOgBrukertype {
                get {
                    if (__finnUtbetalingListeugyldigKombinasjonBrukerIdOgBrukertype == null) {
                        __finnUtbetalingListeugyldigKombinasjonBrukerIdOgBrukertype = new UgyldigKombinasjonBrukerIdOgBrukertype();
                    }
                    return this.__finnUtbetalingListeugyldigKombinasjonBrukerIdOgBrukertype;
                }
                set {
                    this.__finnUtbetalingListeugyldigKombinasjonBrukerIdOgBrukertype = value;
                }
            }

            /// <summary>
            /// No getter clears the other fields, so several error elements can be present at once.
            /// </summary>
            [System.Xml.Serialization.XmlIgnoreAttribute()]
            public BaksystemIkkeTilgjengelig finnUtbetalingListebaksystemIkkeTilgjengelig {
                get {
                    if (__finnUtbetalingListebaksystemIkkeTilgjengelig == null) {
                        __finnUtbetalingListebaksystemIkkeTilgjengelig = new BaksystemIkkeTilgjengelig();
                    }
                    return this.__finnUtbetalingListebaksystemIkkeTilgjengelig;
                }
                set {
                    this.__finnUtbetalingListebaksystemIkkeTilgjengelig = value;
                }
            }
        }
    }
