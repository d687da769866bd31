/*
 * Exposes read-only flags and small integer codes derived from the global application's economy
 * type, country, application types and permissions. Every property reads the application object
 * afresh through the private App property, so results follow the current global state and no call
 * order is needed. The ProgRegn properties each test for one economy type, REGNSKAP, Utg1 and Utg2
 * turn combinations of settings into numeric codes, and the remaining flags each test Update
 * access on one entity.
 */
using System;
using OPUS.Main;
using OPUS.Global;

namespace OPUS.Rome.Service
{
    public class Application
    {
        #region fields

        /// <summary>
        /// These fields are only scratch space for the getters below: each getter resets its field
        /// before computing, so nothing carries over between calls and two reads give the same
        /// answer while the global state is unchanged.
        /// </summary>
        private bool bCTakt;
        private bool bAnnouncement;
        private bool bConnectToNavet;
        private bool bSearchMaster;
        private Int16 vUtg1;
        private Int16 vUtg2;
        private Int16 vRegnskap;

        #endregion fields

        #region constructors

        public Application()
        {
        }

        #endregion constructors

        #region properties

        /// <summary>
        /// True only when the current economy type is P; the other ProgRegn properties follow the
        /// same pattern, each testing a single economy type.
        /// </summary>
        public Boolean ProgRegn1
        {
            get
            {
                if (this.App.EconomyType == EconomyType.P)
                    return true;
                else
                    return false;
            }
        }

        public Boolean ProgRegn2
        {
            get
            {
                if (this.App.EconomyType == EconomyType.O)
                    return true;
                else
                    return false;
            }
        }
        public Boolean ProgRegn3
        {
            get
            {
                if (this.App.EconomyType == EconomyType.B)
                    return true;
                else
                    return false;
            }
        }

        public Boolean ProgRegn4
        {
            get
            {
                if (this.App.EconomyType == EconomyType.G)
                    return true;
                else
                    return false;
            }
        }

        public Boolean ProgRegn5
        {
            get
            {
                if (this.App.EconomyType == EconomyType.E)
                    return true;
                else
                    return false;
            }
        }

        public Boolean ProgRegn8
        {
            get
            {
                if (this.App.EconomyType == OPUS.Main.EconomyType.R)
                    return true;
                else
                    return false;
            }
        }

        public Boolean ProgRegn9
        {
            get
            {
                if (this.App.EconomyType == OPUS.Main.EconomyType.H)
                    return true;
                else
                    return false;
            }
        }

        public Boolean ProgRegn10
        {
            get
            {
                if (this.App.EconomyType == OPUS.Main.EconomyType.HD)
                    return true;
                else
                    return false;
            }
        }
        public Boolean ProgRegn11
        {
            get
            {
                if (this.App.EconomyType == OPUS.Main.EconomyType.HJ)
                    return true;
                else
                    return false;
            }
        }
        public bool ProgRegn12
        {
            get
            {
                return this.App.EconomyType == OPUS.Main.EconomyType.R6;
            }
        }

        public Int16 REGNSKAP
        {
            get
            {
                // Starting from 0 means an economy type outside the switch yields 0.
                vRegnskap = 0;

                // Update access on this entity takes precedence over the economy type and gives 6;
                // the switch below never produces 6 itself.
                if (this.App.Permission.HasAccess(Entity.AVTALE_REFERANSENUMMER, Permission.Update))
                    vRegnskap = 6;
                else
                {
                    // The switch works on the economy type's numeric value: 1 to 5 pass through
                    // unchanged, while 6 becomes 7 and 7 becomes 8. For example, an economy type
                    // whose value is 7 returns 8.
                    switch ((short)this.App.EconomyType)
                    {
                        case 1:
                            vRegnskap = 1;
                            break;
                        case 2:
                            vRegnskap = 2;
                            break;
                        case 3:
                            vRegnskap = 3;
                            break;
                        case 4:
                            vRegnskap = 4;
                            break;
                        case 5:
                            vRegnskap = 5;
                            break;
                        case 6:
                            vRegnskap = 7;
                            break;
                        case 7:
                            vRegnskap = 8;
                            break;
                        default: vRegnskap = 0;
                            break;
                    }
                }
                return vRegnskap;
            }
        }

        private OpusApp App
        {
            // Resolved on every access and never cached, so each property sees whichever
            // application object the global instance holds at that moment.
            get { return OpusGlobal.Instance().App; }
        }

        public Int16 Utg1
        {
            get
            {
                vUtg1 = 0;
                // Internal applications get 4 whatever their country, because this test comes
                // first.
                if (this.App.Internal )
                    vUtg1 = 4;
                else if (this.App.Country == OpusCountry.Norway)
                {
                    // For Norway only major types V1 and V2 are coded, as 1 and 2; any other major
                    // type leaves the result at 0, not the fallback 10.
                    if (this.App.MajorType == MajorApplicationType.V1)
                        vUtg1 = 1;
                    else if (this.App.MajorType == MajorApplicationType.V2)
                        vUtg1 = 2;
                }
                else if (App.Country == OpusCountry.UnitedKingdom)
                {
                    // The United Kingdom follows the same shape with 5 and 6, again leaving 0 for
                    // other major types.
                    if (this.App.MajorType == MajorApplicationType.V1)
                        vUtg1 = 5;
                    else if (this.App.MajorType == MajorApplicationType.V2)
                        vUtg1 = 6;
                }
                else if (this.App.Country == OpusCountry.Finland)
                    vUtg1 = 7;
                else if (this.App.Country == OpusCountry.IN)
                    vUtg1 = 8;
                else if (this.App.Country == OpusCountry.RU)
                    vUtg1 = 9;
                else 
                    vUtg1 = 10;
                
                return vUtg1;
            }
        }

        public Int16 Utg2
        {
            get
            {
                vUtg2 = 0;
                // ConnectOpus is tested first, so an application of both minor types gives 1; one
                // of neither type gives 0.
                if (this.App.IsMinorType(MinorApplicationType.ConnectOpus))
                    vUtg2 = 1;
                else if (this.App.IsMinorType(MinorApplicationType.Practica))
                    vUtg2 = 2;

                return vUtg2;
            }
        }

        public bool CTakt
        {
            get
            {
                bCTakt = false;
                // This flag and the three after it each report Update access on a single entity,
                // and false otherwise.
                if (App.Permission.HasAccess(Entity.CTAKT, Permission.Update))
                    bCTakt = true;

                return bCTakt;
            }
        }

        public bool Announcement
        {
            get
            {
                bAnnouncement = false;
                if (App.Permission.HasAccess(Entity.NASJONAL_IDENTITET, Permission.Update))
                    bAnnouncement = true;

                return bAnnouncement;
            }
        }

        public bool SearchMaster
        {
            get
            {
                bSearchMaster = false;
                if (App.Permission.HasAccess(Entity.PERSONALISERING, Permission.Update))
                    bSearchMaster = true;

                return bSearchMaster;

            }
        }

        public bool ConnectToNavet
        {
            get
            {
                bConnectToNavet = false;
                if(App.Permission.HasAccess(Entity.VILKAR_VARDER_TAKST, Permission.Update))
                    bConnectToNavet = true;
                return bConnectToNavet;
            }
        }

        #endregion properties
    }
}
