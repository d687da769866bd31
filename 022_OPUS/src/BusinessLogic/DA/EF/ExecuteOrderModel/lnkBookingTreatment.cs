/*
 * Defines the lnkBookingTreatment entity, which links one booking to an optional treatment and
 * carries per-link pricing and record references. Every scalar setter wraps its write in
 * ReportPropertyChanging and ReportPropertyChanged, so an ObjectContext tracking the object sees
 * each change before SaveChanges. The two navigation pairs do not store their own fields. Instead,
 * they read and write through the entity's RelationshipManager, using the
 * FK_lnkBookingTreatment_BaseBooking_ID and FK_lnkBookingTreatment_Treatment_GUID relationship
 * names, which must match the ExecuteOrderModel conceptual model.
 */
namespace OPUS.BusinessLogic.DA.EF.ExecuteOrderModel
{
    using System;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.ComponentModel;
    using System.Xml.Serialization;

    /// <summary>
    /// IsReference=true makes DataContract serialization keep object identity, so a graph where a
    /// booking and its links point at each other serializes without endless recursion or duplicate
    /// copies.
    /// </summary>
    [Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="ExecuteOrderModel", Name="lnkBookingTreatment")]
    [DataContract(IsReference=true)]
    public class lnkBookingTreatment : EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// 創建 lnkBookingTreatment 物件。
        /// </summary>
        /// <param name="lnkBookingTreatmentID">lnkBookingTreatmentID 屬性的初始值。</param>
        /// <param name="booking_ID">Booking_ID 屬性的初始值。</param>
        /// <param name="isMain">IsMain 屬性的初始值。</param>
        public static lnkBookingTreatment CreatelnkBookingTreatment(global::System.Int32 lnkBookingTreatmentID, global::System.Int32 booking_ID, global::System.Boolean isMain)
        {
            // Only the three non-nullable columns are set here, and every Nullable property stays
            // null. For example, CreatelnkBookingTreatment(0, 42, true) gives Booking_ID 42,
            // IsMain true, and Amount, Treatment_GUID and the other nullable properties null. The
            // new object is not attached to any context until the caller adds it.
            lnkBookingTreatment lnkBookingTreatment = new lnkBookingTreatment();
            lnkBookingTreatment.lnkBookingTreatmentID = lnkBookingTreatmentID;
            lnkBookingTreatment.Booking_ID = booking_ID;
            lnkBookingTreatment.IsMain = isMain;
            return lnkBookingTreatment;
        }

        #endregion

        #region 純量屬性
    
        /// <summary>
        /// This is the entity key. The object state manager identifies the tracked row by this
        /// value, so it should not be changed on an attached entity once it is set.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 lnkBookingTreatmentID
        {
            get
            {
                return _lnkBookingTreatmentID;
            }
            set
            {
                // The equality check means reassigning the current key value raises no change
                // notifications. Unlike the other setters, the key setter reports a change only
                // when the value actually differs.
                if (_lnkBookingTreatmentID != value)
                {
                    ReportPropertyChanging("lnkBookingTreatmentID");
                    _lnkBookingTreatmentID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("lnkBookingTreatmentID");
                }
            }
        }
        private global::System.Int32 _lnkBookingTreatmentID;
    
        /// <summary>
        /// This setter has no equality guard, so even assigning the same value reports a change to
        /// the tracker.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 Booking_ID
        {
            get
            {
                return _Booking_ID;
            }
            set
            {
                ReportPropertyChanging("Booking_ID");
                _Booking_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Booking_ID");
            }
        }
        private global::System.Int32 _Booking_ID;
    
        /// <summary>
        /// Null means the link has no treatment. This scalar sits beside the Treatment navigation
        /// property below, and the model maps the two separately.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Guid> Treatment_GUID
        {
            get
            {
                return _Treatment_GUID;
            }
            set
            {
                ReportPropertyChanging("Treatment_GUID");
                _Treatment_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Treatment_GUID");
            }
        }
        private Nullable<global::System.Guid> _Treatment_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean IsMain
        {
            get
            {
                return _IsMain;
            }
            set
            {
                ReportPropertyChanging("IsMain");
                _IsMain = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IsMain");
            }
        }
        private global::System.Boolean _IsMain;
    
        /// <summary>
        /// Amount is nullable, so code that sums or compares it must handle a link with no amount
        /// recorded.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Decimal> Amount
        {
            get
            {
                return _Amount;
            }
            set
            {
                ReportPropertyChanging("Amount");
                _Amount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Amount");
            }
        }
        private Nullable<global::System.Decimal> _Amount;
    
        /// <summary>
        /// This is a nullable byte, so any value the caller assigns must fit in 0 to 255.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Byte> PriceRateType
        {
            get
            {
                return _PriceRateType;
            }
            set
            {
                ReportPropertyChanging("PriceRateType");
                _PriceRateType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PriceRateType");
            }
        }
        private Nullable<global::System.Byte> _PriceRateType;
    
        /// <summary>
        /// Like the other nullable references here, this stays null unless the caller sets it,
        /// including after the factory method.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> DentalRecord_ID
        {
            get
            {
                return _DentalRecord_ID;
            }
            set
            {
                ReportPropertyChanging("DentalRecord_ID");
                _DentalRecord_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DentalRecord_ID");
            }
        }
        private Nullable<global::System.Int32> _DentalRecord_ID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Int32> OldRecord_ID
        {
            get
            {
                return _OldRecord_ID;
            }
            set
            {
                ReportPropertyChanging("OldRecord_ID");
                _OldRecord_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OldRecord_ID");
            }
        }
        private Nullable<global::System.Int32> _OldRecord_ID;
    
        /// <summary>
        /// Either price list reference may be null independently of the other. Nothing in this
        /// class requires one of the two to be set.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Guid> PriceList_GUID
        {
            get
            {
                return _PriceList_GUID;
            }
            set
            {
                ReportPropertyChanging("PriceList_GUID");
                _PriceList_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PriceList_GUID");
            }
        }
        private Nullable<global::System.Guid> _PriceList_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Guid> InsurancePriceList_GUID
        {
            get
            {
                return _InsurancePriceList_GUID;
            }
            set
            {
                ReportPropertyChanging("InsurancePriceList_GUID");
                _InsurancePriceList_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("InsurancePriceList_GUID");
            }
        }
        private Nullable<global::System.Guid> _InsurancePriceList_GUID;

        #endregion

        #region 瀏覽屬性
    
        /// <summary>
        /// XmlIgnore and SoapIgnore keep the related booking out of XML and SOAP output, while
        /// DataMember still includes it in DataContract serialization.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("ExecuteOrderModel", "FK_lnkBookingTreatment_BaseBooking_ID", "BaseBookingObject")]
        public BaseBookingObject BaseBookingObject
        {
            get
            {
                // This returns null when no booking is related, or when the reference has not been
                // loaded on a tracked entity. It never triggers a load by itself.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<BaseBookingObject>("ExecuteOrderModel.FK_lnkBookingTreatment_BaseBooking_ID", "BaseBookingObject").Value;
            }
            // Assigning an object relates this link to that booking through the relationship
            // manager. Assigning null clears the relationship.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<BaseBookingObject>("ExecuteOrderModel.FK_lnkBookingTreatment_BaseBooking_ID", "BaseBookingObject").Value = value;
            }
        }
        
        /// <summary>
        /// Browsable(false) hides the raw EntityReference from designer property grids, leaving the
        /// BaseBookingObject property as the visible way to reach the booking.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<BaseBookingObject> BaseBookingObjectReference
        {
            get
            {
                // The returned EntityReference lets callers check IsLoaded or call Load
                // explicitly, unlike the property above, which exposes only the value.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<BaseBookingObject>("ExecuteOrderModel.FK_lnkBookingTreatment_BaseBooking_ID", "BaseBookingObject");
            }
            set
            {
                // A null assignment is ignored and leaves the current reference in place. A
                // non-null reference is installed with InitializeRelatedReference, which is how a
                // deserialized reference gets reattached to this entity.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<BaseBookingObject>("ExecuteOrderModel.FK_lnkBookingTreatment_BaseBooking_ID", "BaseBookingObject", value);
                }
            }
        }
    
        /// <summary>
        /// This follows the same serialization rules as BaseBookingObject. The related treatment is
        /// skipped by XML and SOAP serializers but kept for DataContract serialization.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("ExecuteOrderModel", "FK_lnkBookingTreatment_Treatment_GUID", "Treatment")]
        public Treatment Treatment
        {
            get
            {
                // This yields null both when Treatment_GUID is null and when the treatment has not
                // been loaded yet, so null alone does not tell a caller which case applies.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Treatment>("ExecuteOrderModel.FK_lnkBookingTreatment_Treatment_GUID", "Treatment").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Treatment>("ExecuteOrderModel.FK_lnkBookingTreatment_Treatment_GUID", "Treatment").Value = value;
            }
        }
        
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<Treatment> TreatmentReference
        {
            get
            {
                // The relationship name and role string must exactly match the ones used by the
                // Treatment property, or the two would address different ends.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Treatment>("ExecuteOrderModel.FK_lnkBookingTreatment_Treatment_GUID", "Treatment");
            }
            set
            {
                // As with BaseBookingObjectReference, assigning null here does nothing, so this
                // setter cannot be used to detach the treatment.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<Treatment>("ExecuteOrderModel.FK_lnkBookingTreatment_Treatment_GUID", "Treatment", value);
                }
            }
        }

        #endregion
    }
}
