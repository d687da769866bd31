/*
 * Maps one booking row of the ExecuteOrderModel entity model onto an Entity Framework
 * EntityObject, which an object context can track and the DataContractSerializer can serialize.
 * The factory method builds an instance by sending each required value through its property
 * setter, so hooks and change reports fire just as they do for later edits. Every scalar setter
 * runs the same steps in order: partial Changing hook, ReportPropertyChanging, store through
 * StructuralObject.SetValidValue, ReportPropertyChanged, partial Changed hook. The navigation
 * properties keep no fields of their own; they read and write through the RelationshipManager,
 * which holds the related ExecuteOrder, GhostBookingObject and lnkBookingTreatment objects and
 * keeps both ends of each relationship in step.
 */
namespace OPUS.BusinessLogic.DA.EF.ExecuteOrderModel
{
    using System.ComponentModel;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    using System;
    
    [Serializable()]
    [DataContract(IsReference=true)]
    [EdmEntityTypeAttribute(NamespaceName="ExecuteOrderModel", Name="BaseBookingObject")]
    public partial class BaseBookingObject : EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new BaseBookingObject object.
        /// </summary>
        /// <param name="baseBookingID">Initial value of the BaseBookingID property.</param>
        /// <param name="tS_Booking">Initial value of the TS_Booking property.</param>
        /// <param name="regDate">Initial value of the RegDate property.</param>
        /// <param name="duration">Initial value of the Duration property.</param>
        /// <param name="allDayEvent">Initial value of the AllDayEvent property.</param>
        /// <param name="isRecurring">Initial value of the IsRecurring property.</param>
        /// <param name="busy">Initial value of the Busy property.</param>
        /// <param name="private">Initial value of the Private property.</param>
        public static BaseBookingObject CreateBaseBookingObject(global::System.Int32 baseBookingID, global::System.Byte[] tS_Booking, global::System.DateTime regDate, global::System.Int32 duration, global::System.Boolean allDayEvent, global::System.Boolean isRecurring, global::System.Boolean busy, global::System.Boolean @private)
        {
            // Only the eight non-nullable scalars are set here. Nullable ones such as Business_ID,
            // RevDate, Description and ExecuteOrder_GUID stay null until assigned, and no
            // navigation property is touched, so the new booking is related to nothing.
            BaseBookingObject baseBookingObject = new BaseBookingObject();
            // This assignment goes through the key setter rather than the field. A baseBookingID
            // of 7 differs from the fresh field, so the hooks and change reports run; the object
            // is newly created and belongs to no context yet.
            baseBookingObject.BaseBookingID = baseBookingID;
            baseBookingObject.TS_Booking = tS_Booking;
            baseBookingObject.RegDate = regDate;
            baseBookingObject.Duration = duration;
            baseBookingObject.AllDayEvent = allDayEvent;
            baseBookingObject.IsRecurring = isRecurring;
            baseBookingObject.Busy = busy;
            // The @ escapes the C# keyword, so the parameter can carry the same name as the
            // Private property.
            baseBookingObject.Private = @private;
            return baseBookingObject;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// EntityKeyProperty=true makes this the entity key that an object context uses to identify
        /// the booking. IsNullable=false matches the plain int type.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=true, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 BaseBookingID
        {
            get
            {
                return _BaseBookingID;
            }
            set
            {
                // Unlike every other setter in this class, the key setter does nothing when the
                // value is unchanged. Assigning 7 to a booking whose key is already 7 fires no
                // hooks and no notifications. Entity Framework rejects a changed key on an entity
                // it is tracking, and this check keeps a same-value assignment away from that
                // path.
                if (_BaseBookingID != value)
                {
                    // The order matters here. The Changing hook sees the incoming value while the
                    // field still holds the old one. ReportPropertyChanging then lets the change
                    // tracker note the property before the field is overwritten.
                    OnBaseBookingIDChanging(value);
                    ReportPropertyChanging("BaseBookingID");
                    // For a non-nullable int, SetValidValue returns the value as given. The call
                    // keeps the pattern the same as for types where it does validate.
                    _BaseBookingID = StructuralObject.SetValidValue(value);
                    // ReportPropertyChanged tells the tracker the property is modified and raises
                    // PropertyChanged for listeners. Only after that does the Changed hook run,
                    // with the new value already stored.
                    ReportPropertyChanged("BaseBookingID");
                    OnBaseBookingIDChanged();
                }
            }
        }
        private global::System.Int32 _BaseBookingID;
        /// <summary>
        /// These are partial methods. If no other part of the partial class implements them, the
        /// language drops the calls, so the hooks cost nothing unless implemented. An
        /// implementation must match the name and signature exactly.
        /// </summary>
        partial void OnBaseBookingIDChanging(global::System.Int32 value);
        partial void OnBaseBookingIDChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Byte[] TS_Booking
        {
            get
            {
                // The getter goes through StructuralObject.GetValidValue instead of returning the
                // field directly, unlike the other scalar getters in this class.
                return StructuralObject.GetValidValue(_TS_Booking);
            }
            set
            {
                // From here on, setters have no equality check. Assigning the current value still
                // runs both hooks and both change reports, so the property is reported as changed.
                OnTS_BookingChanging(value);
                ReportPropertyChanging("TS_Booking");
                _TS_Booking = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TS_Booking");
                OnTS_BookingChanged();
            }
        }
        private global::System.Byte[] _TS_Booking;
        partial void OnTS_BookingChanging(global::System.Byte[] value);
        partial void OnTS_BookingChanged();
        /// <summary>
        /// Nullable&lt;int&gt; lets a null be stored. SetValidValue passes a null through
        /// unchanged, and the setter imposes no range on a non-null value.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> Business_ID
        {
            get
            {
                return _Business_ID;
            }
            set
            {
                OnBusiness_IDChanging(value);
                ReportPropertyChanging("Business_ID");
                _Business_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Business_ID");
                OnBusiness_IDChanged();
            }
        }
        private Nullable<global::System.Int32> _Business_ID;
        partial void OnBusiness_IDChanging(Nullable<global::System.Int32> value);
        partial void OnBusiness_IDChanged();
        /// <summary>
        /// Same nullable-int pattern as Business_ID. Nothing here checks that the number refers to
        /// an existing row.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> BookingDuration_ID
        {
            get
            {
                return _BookingDuration_ID;
            }
            set
            {
                OnBookingDuration_IDChanging(value);
                ReportPropertyChanging("BookingDuration_ID");
                _BookingDuration_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BookingDuration_ID");
                OnBookingDuration_IDChanged();
            }
        }
        private Nullable<global::System.Int32> _BookingDuration_ID;
        partial void OnBookingDuration_IDChanging(Nullable<global::System.Int32> value);
        partial void OnBookingDuration_IDChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> Meeting_ID
        {
            get
            {
                return _Meeting_ID;
            }
            set
            {
                OnMeeting_IDChanging(value);
                ReportPropertyChanging("Meeting_ID");
                _Meeting_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Meeting_ID");
                OnMeeting_IDChanged();
            }
        }
        private Nullable<global::System.Int32> _Meeting_ID;
        partial void OnMeeting_IDChanging(Nullable<global::System.Int32> value);
        partial void OnMeeting_IDChanged();
        /// <summary>
        /// A nullable Guid follows the same setter steps as the nullable ints. A null stores no
        /// GUID at all.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Guid> BookingCategory_GUID
        {
            get
            {
                return _BookingCategory_GUID;
            }
            set
            {
                OnBookingCategory_GUIDChanging(value);
                ReportPropertyChanging("BookingCategory_GUID");
                _BookingCategory_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BookingCategory_GUID");
                OnBookingCategory_GUIDChanged();
            }
        }
        private Nullable<global::System.Guid> _BookingCategory_GUID;
        partial void OnBookingCategory_GUIDChanging(Nullable<global::System.Guid> value);
        partial void OnBookingCategory_GUIDChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> RegByUser_ID
        {
            get
            {
                return _RegByUser_ID;
            }
            set
            {
                OnRegByUser_IDChanging(value);
                ReportPropertyChanging("RegByUser_ID");
                _RegByUser_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RegByUser_ID");
                OnRegByUser_IDChanged();
            }
        }
        private Nullable<global::System.Int32> _RegByUser_ID;
        partial void OnRegByUser_IDChanging(Nullable<global::System.Int32> value);
        partial void OnRegByUser_IDChanged();
        /// <summary>
        /// RegDate is required and set by the factory. On an instance built with the plain
        /// constructor and never assigned, it holds default(DateTime), which is DateTime.MinValue.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.DateTime RegDate
        {
            get
            {
                return _RegDate;
            }
            set
            {
                OnRegDateChanging(value);
                ReportPropertyChanging("RegDate");
                _RegDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RegDate");
                OnRegDateChanged();
            }
        }
        private global::System.DateTime _RegDate;
        partial void OnRegDateChanging(global::System.DateTime value);
        partial void OnRegDateChanged();
        /// <summary>
        /// Unlike RegDate, RevDate may be null, and the factory leaves it null.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.DateTime> RevDate
        {
            get
            {
                return _RevDate;
            }
            set
            {
                OnRevDateChanging(value);
                ReportPropertyChanging("RevDate");
                _RevDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RevDate");
                OnRevDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _RevDate;
        partial void OnRevDateChanging(Nullable<global::System.DateTime> value);
        partial void OnRevDateChanged();
        /// <summary>
        /// The setter accepts any int, zero and negative values included. Any range rule would have
        /// to sit in OnDurationChanging or in the callers.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 Duration
        {
            get
            {
                return _Duration;
            }
            set
            {
                OnDurationChanging(value);
                ReportPropertyChanging("Duration");
                _Duration = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Duration");
                OnDurationChanged();
            }
        }
        private global::System.Int32 _Duration;
        partial void OnDurationChanging(global::System.Int32 value);
        partial void OnDurationChanged();
        /// <summary>
        /// AllDayEvent, IsRecurring, Busy and Private are all required booleans. They hold false on
        /// any instance whose setters have not been called.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Boolean AllDayEvent
        {
            get
            {
                return _AllDayEvent;
            }
            set
            {
                OnAllDayEventChanging(value);
                ReportPropertyChanging("AllDayEvent");
                _AllDayEvent = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllDayEvent");
                OnAllDayEventChanged();
            }
        }
        private global::System.Boolean _AllDayEvent;
        partial void OnAllDayEventChanging(global::System.Boolean value);
        partial void OnAllDayEventChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Boolean IsRecurring
        {
            get
            {
                return _IsRecurring;
            }
            set
            {
                OnIsRecurringChanging(value);
                ReportPropertyChanging("IsRecurring");
                _IsRecurring = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IsRecurring");
                OnIsRecurringChanged();
            }
        }
        private global::System.Boolean _IsRecurring;
        partial void OnIsRecurringChanging(global::System.Boolean value);
        partial void OnIsRecurringChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String Description
        {
            get
            {
                return _Description;
            }
            set
            {
                OnDescriptionChanging(value);
                ReportPropertyChanging("Description");
                // Passing true as the isNullable argument lets a null description be stored,
                // matching IsNullable=true on the attribute. The setter makes no length check.
                _Description = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Description");
                OnDescriptionChanged();
            }
        }
        private global::System.String _Description;
        partial void OnDescriptionChanging(global::System.String value);
        partial void OnDescriptionChanged();
        /// <summary>
        /// BookingCode is an optional int. Null is allowed, and the setter does no uniqueness or
        /// range check.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> BookingCode
        {
            get
            {
                return _BookingCode;
            }
            set
            {
                OnBookingCodeChanging(value);
                ReportPropertyChanging("BookingCode");
                _BookingCode = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BookingCode");
                OnBookingCodeChanged();
            }
        }
        private Nullable<global::System.Int32> _BookingCode;
        partial void OnBookingCodeChanging(Nullable<global::System.Int32> value);
        partial void OnBookingCodeChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Boolean Busy
        {
            get
            {
                return _Busy;
            }
            set
            {
                OnBusyChanging(value);
                ReportPropertyChanging("Busy");
                _Busy = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Busy");
                OnBusyChanged();
            }
        }
        private global::System.Boolean _Busy;
        partial void OnBusyChanging(global::System.Boolean value);
        partial void OnBusyChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Boolean Private
        {
            get
            {
                return _Private;
            }
            set
            {
                OnPrivateChanging(value);
                ReportPropertyChanging("Private");
                _Private = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Private");
                OnPrivateChanged();
            }
        }
        private global::System.Boolean _Private;
        partial void OnPrivateChanging(global::System.Boolean value);
        partial void OnPrivateChanged();
        /// <summary>
        /// ExecuteOrder_GUID is a plain scalar held apart from the ExecuteOrder navigation property
        /// below. This setter never calls the RelationshipManager itself.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Guid> ExecuteOrder_GUID
        {
            get
            {
                return _ExecuteOrder_GUID;
            }
            set
            {
                OnExecuteOrder_GUIDChanging(value);
                ReportPropertyChanging("ExecuteOrder_GUID");
                _ExecuteOrder_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExecuteOrder_GUID");
                OnExecuteOrder_GUIDChanged();
            }
        }
        private Nullable<global::System.Guid> _ExecuteOrder_GUID;
        partial void OnExecuteOrder_GUIDChanging(Nullable<global::System.Guid> value);
        partial void OnExecuteOrder_GUIDChanged();
        #endregion

        #region Navigation Properties
        /// <summary>
        /// XmlIgnore and SoapIgnore keep the XML and SOAP serializers off this reference.
        /// DataMember includes it for the DataContractSerializer, and IsReference=true on the class
        /// writes each object once, so the order-to-bookings cycle does not recurse.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("ExecuteOrderModel", "FK_BaseBookingObject_ExecuteOrder_GUID", "ExecuteOrder")]
        public global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.ExecuteOrder ExecuteOrder
        {
            get
            {
                // Returns the Value of the EntityReference for
                // FK_BaseBookingObject_ExecuteOrder_GUID. The result is null when no order is
                // related, or when the reference has not been loaded or attached.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.ExecuteOrder>("ExecuteOrderModel.FK_BaseBookingObject_ExecuteOrder_GUID", "ExecuteOrder").Value;
            }
            // Setting Value relates this booking to the given order, and null removes the link.
            // ExecuteOrder.BaseBookingObjects names the same relationship, so the
            // RelationshipManager also updates that order's collection.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.ExecuteOrder>("ExecuteOrderModel.FK_BaseBookingObject_ExecuteOrder_GUID", "ExecuteOrder").Value = value;
            }
        }
        /// <summary>
        /// Exposes the EntityReference itself, so callers can Load it or read its EntityKey without
        /// going through Value. Browsable(false) hides it from property grids.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMember()]
        public EntityReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.ExecuteOrder> ExecuteOrderReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.ExecuteOrder>("ExecuteOrderModel.FK_BaseBookingObject_ExecuteOrder_GUID", "ExecuteOrder");
            }
            set
            {
                // A null assignment is ignored and clears nothing. A non-null reference is handed
                // to InitializeRelatedReference, which attaches a reference produced by
                // deserialization to this object's RelationshipManager.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.ExecuteOrder>("ExecuteOrderModel.FK_BaseBookingObject_ExecuteOrder_GUID", "ExecuteOrder", value);
                }
            }
        }
        /// <summary>
        /// Follows the same reference pattern as ExecuteOrder, but on its own relationship,
        /// FK_GhostBookingObject_GhostBookingID, whose related end is GhostBookingObject. This
        /// class holds no scalar column for it.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("ExecuteOrderModel", "FK_GhostBookingObject_GhostBookingID", "GhostBookingObject")]
        public global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.GhostBookingObject GhostBookingObject
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.GhostBookingObject>("ExecuteOrderModel.FK_GhostBookingObject_GhostBookingID", "GhostBookingObject").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.GhostBookingObject>("ExecuteOrderModel.FK_GhostBookingObject_GhostBookingID", "GhostBookingObject").Value = value;
            }
        }
        [BrowsableAttribute(false)]
        [DataMember()]
        public EntityReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.GhostBookingObject> GhostBookingObjectReference
        {
            get
            {
                // Returns the EntityReference rather than its Value, so a caller can load the
                // related object or inspect its key.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.GhostBookingObject>("ExecuteOrderModel.FK_GhostBookingObject_GhostBookingID", "GhostBookingObject");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.GhostBookingObject>("ExecuteOrderModel.FK_GhostBookingObject_GhostBookingID", "GhostBookingObject", value);
                }
            }
        }
        /// <summary>
        /// This is a collection end: one booking can hold many lnkBookingTreatment objects through
        /// FK_lnkBookingTreatment_BaseBooking_ID.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("ExecuteOrderModel", "FK_lnkBookingTreatment_BaseBooking_ID", "lnkBookingTreatment")]
        public EntityCollection<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.lnkBookingTreatment> lnkBookingTreatments
        {
            get
            {
                // Each call returns the live EntityCollection from the RelationshipManager. Adding
                // or removing items through it changes relationships, and it stays empty until
                // related objects are attached or loaded.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.lnkBookingTreatment>("ExecuteOrderModel.FK_lnkBookingTreatment_BaseBooking_ID", "lnkBookingTreatment");
            }
            set
            {
                // Null is ignored. A non-null collection, such as one built by deserialization, is
                // wired into this object's RelationshipManager by InitializeRelatedCollection.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.lnkBookingTreatment>("ExecuteOrderModel.FK_lnkBookingTreatment_BaseBooking_ID", "lnkBookingTreatment", value);
                }
            }
        }
        #endregion

    }
}
