using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace OPUS.BusinessLogic.DA.EF.ExecuteOrderModel
{
    #region Entities

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="ExecuteOrderModel", Name="GhostBookingObject")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class GhostBookingObject : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new GhostBookingObject object.
        /// </summary>
        /// <param name="ghostBookingID">Initial value of the GhostBookingID property.</param>
        /// <param name="ghostType">Initial value of the GhostType property.</param>
        /// <param name="shortNotice">Initial value of the ShortNotice property.</param>
        public static GhostBookingObject CreateGhostBookingObject(global::System.Int32 ghostBookingID, global::System.Byte ghostType, global::System.Boolean shortNotice)
        {
            GhostBookingObject ghostBookingObject = new GhostBookingObject();
            ghostBookingObject.GhostBookingID = ghostBookingID;
            ghostBookingObject.GhostType = ghostType;
            ghostBookingObject.ShortNotice = shortNotice;
            return ghostBookingObject;
        }

        #endregion

        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 GhostBookingID
        {
            get
            {
                return _GhostBookingID;
            }
            set
            {
                if (_GhostBookingID != value)
                {
                    ReportPropertyChanging("GhostBookingID");
                    _GhostBookingID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("GhostBookingID");
                }
            }
        }
        private global::System.Int32 _GhostBookingID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OriginalBooking_ID
        {
            get
            {
                return _OriginalBooking_ID;
            }
            set
            {
                ReportPropertyChanging("OriginalBooking_ID");
                _OriginalBooking_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OriginalBooking_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _OriginalBooking_ID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> Actor_ID
        {
            get
            {
                return _Actor_ID;
            }
            set
            {
                ReportPropertyChanging("Actor_ID");
                _Actor_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Actor_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _Actor_ID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RespEmployee_ID
        {
            get
            {
                return _RespEmployee_ID;
            }
            set
            {
                ReportPropertyChanging("RespEmployee_ID");
                _RespEmployee_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RespEmployee_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _RespEmployee_ID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Byte GhostType
        {
            get
            {
                return _GhostType;
            }
            set
            {
                ReportPropertyChanging("GhostType");
                _GhostType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("GhostType");
            }
        }
        private global::System.Byte _GhostType;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean ShortNotice
        {
            get
            {
                return _ShortNotice;
            }
            set
            {
                ReportPropertyChanging("ShortNotice");
                _ShortNotice = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShortNotice");
            }
        }
        private global::System.Boolean _ShortNotice;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Byte> Priority
        {
            get
            {
                return _Priority;
            }
            set
            {
                ReportPropertyChanging("Priority");
                _Priority = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Priority");
            }
        }
        private global::System.Nullable<global::System.Byte> _Priority;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Notes
        {
            get
            {
                return _Notes;
            }
            set
            {
                ReportPropertyChanging("Notes");
                _Notes = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Notes");
            }
        }
        private global::System.String _Notes;

        #endregion

        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("ExecuteOrderModel", "FK_GhostBookingObject_GhostBookingID", "BaseBookingObject")]
        public BaseBookingObject BaseBookingObject
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<BaseBookingObject>("ExecuteOrderModel.FK_GhostBookingObject_GhostBookingID", "BaseBookingObject").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<BaseBookingObject>("ExecuteOrderModel.FK_GhostBookingObject_GhostBookingID", "BaseBookingObject").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<BaseBookingObject> BaseBookingObjectReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<BaseBookingObject>("ExecuteOrderModel.FK_GhostBookingObject_GhostBookingID", "BaseBookingObject");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<BaseBookingObject>("ExecuteOrderModel.FK_GhostBookingObject_GhostBookingID", "BaseBookingObject", value);
                }
            }
        }

        #endregion

    }

    #endregion

}
