/*
 * Defines the Entity Framework entity for a treatment row: a class deriving from EntityObject
 * whose scalar properties each wrap a private field and report assignments to the change tracker,
 * plus one navigation collection of lnkBookingTreatment rows reached through the relationship
 * manager. CreateTreatment builds an instance with the five members the model marks non-nullable,
 * and callers set the nullable columns afterwards through their setters. TreatmentGUID is the only
 * setter that skips unchanged values. The attributes let instances pass through DataContract
 * serialization with object references kept.
 */
namespace OPUS.BusinessLogic.DA.EF.ExecuteOrderModel
{
    using System;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;

    /// <summary>
    /// IsReference = true makes DataContractSerializer write each instance once and refer to it by
    /// id after that, so a graph that reaches this treatment again through its link rows serializes
    /// without endless recursion. EdmEntityTypeAttribute ties the class to the Treatment type in
    /// the ExecuteOrderModel conceptual model, and EF matches the two by these names.
    /// </summary>
    [Serializable()]
    [DataContract(IsReference = true)]
    [EdmEntityTypeAttribute(NamespaceName="ExecuteOrderModel", Name="Treatment")]
    public class Treatment : EntityObject
    {
        /// <summary>
        /// Create a new Treatment object.
        /// </summary>
        /// <param name="treatmentGUID">Initial value of the TreatmentGUID property.</param>
        /// <param name="tS_Treatment">Initial value of the TS_Treatment property.</param>
        /// <param name="name">Initial value of the Name property.</param>
        /// <param name="text">Initial value of the Text property.</param>
        /// <param name="useInSchedular">Initial value of the UseInSchedular property.</param>
        public static Treatment CreateTreatment(global::System.Guid treatmentGUID, global::System.Byte[] tS_Treatment, global::System.String name, global::System.String text, global::System.Boolean useInSchedular)
        {
            // The factory uses the parameterless constructor and then the public setters, so every
            // value passes through the same SetValidValue checks and change notifications as a
            // later assignment. On a new, untracked object those notifications only raise the
            // PropertyChanging and PropertyChanged events.
            Treatment treatment = new Treatment();
            treatment.TreatmentGUID = treatmentGUID;
            treatment.TS_Treatment = tS_Treatment;
            // Name and Text are set with SetValidValue(value, false), so passing null for either
            // throws a ConstraintException here. Nothing is returned in that case, and the
            // half-built object is discarded.
            treatment.Name = name;
            treatment.Text = text;
            // A bool parameter cannot be null, so this member needs no check. Without the factory
            // it would simply keep the default false.
            treatment.UseInSchedular = useInSchedular;
            return treatment;
        }
        #region Primitive Properties
    
        /// <summary>
        /// EntityKeyProperty=true makes this GUID the entity's identity. The context uses it to
        /// find the row on update and to keep only one tracked instance per key.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMember()]
        public global::System.Guid TreatmentGUID
        {
            get
            {
                return _TreatmentGUID;
            }
            set
            {
                // The equality guard makes assigning the current key value a no-op. Once the
                // entity is tracked, change tracking rejects edits to key members, and without
                // this guard even a harmless reassignment of the same GUID would reach that check.
                if (_TreatmentGUID != value)
                {
                    // ReportPropertyChanging has to run before the field is written and
                    // ReportPropertyChanged after it. The tracker reads the original value between
                    // the two calls, so swapping them or writing the field outside this pair would
                    // leave the tracked original value and modified state wrong.
                    ReportPropertyChanging("TreatmentGUID");
                    _TreatmentGUID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("TreatmentGUID");
                }
            }
        }
        /// <summary>
        /// Backing fields are only written through the setters. Assigning them directly inside the
        /// class would skip change notification, so the context would not save the new value.
        /// </summary>
        private global::System.Guid _TreatmentGUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Byte[] TS_Treatment
        {
            get
            {
                // For byte arrays, StructuralObject.GetValidValue returns a copy. A caller that
                // edits the returned array therefore does not change the entity or mark it
                // modified, and has to assign a new array through the setter instead.
                return StructuralObject.GetValidValue(_TS_Treatment);
            }
            set
            {
                // Unlike the key setter, this setter has no equality check. Assigning a value
                // equal to the current one still raises both notifications and reports the
                // property to the tracker.
                ReportPropertyChanging("TS_Treatment");
                // The second argument, true, lets a null array through SetValidValue at this
                // point. A null therefore reaches the field instead of causing an exception in the
                // setter.
                _TS_Treatment = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TS_Treatment");
            }
        }
        private global::System.Byte[] _TS_Treatment;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> Enterprise_ID
        {
            get
            {
                return _Enterprise_ID;
            }
            set
            {
                ReportPropertyChanging("Enterprise_ID");
                // For Nullable<int>, SetValidValue returns the value unchanged, so null is stored
                // as is and is written as a database NULL when the entity is saved.
                _Enterprise_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Enterprise_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _Enterprise_ID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> Business_ID
        {
            get
            {
                return _Business_ID;
            }
            set
            {
                ReportPropertyChanging("Business_ID");
                _Business_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Business_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _Business_ID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> Employee_ID
        {
            get
            {
                return _Employee_ID;
            }
            set
            {
                ReportPropertyChanging("Employee_ID");
                _Employee_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Employee_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _Employee_ID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String ICD10CODE
        {
            get
            {
                return _ICD10CODE;
            }
            set
            {
                ReportPropertyChanging("ICD10CODE");
                // With isNullable true, a null string is accepted and kept. An empty string is a
                // separate value and is stored as given.
                _ICD10CODE = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ICD10CODE");
            }
        }
        private global::System.String _ICD10CODE;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> TreatmentColour_ID
        {
            get
            {
                return _TreatmentColour_ID;
            }
            set
            {
                ReportPropertyChanging("TreatmentColour_ID");
                _TreatmentColour_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TreatmentColour_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _TreatmentColour_ID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.String Name
        {
            get
            {
                return _Name;
            }
            set
            {
                ReportPropertyChanging("Name");
                // With isNullable false, assigning null throws a ConstraintException before the
                // field changes. ReportPropertyChanging has already run at that point, but
                // ReportPropertyChanged never does.
                _Name = StructuralObject.SetValidValue(value, false);
                ReportPropertyChanged("Name");
            }
        }
        private global::System.String _Name;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String InternalCode
        {
            get
            {
                return _InternalCode;
            }
            set
            {
                ReportPropertyChanging("InternalCode");
                _InternalCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("InternalCode");
            }
        }
        private global::System.String _InternalCode;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.String Text
        {
            get
            {
                return _Text;
            }
            set
            {
                ReportPropertyChanging("Text");
                // Text has the same null rule as Name. The factory needs a non-null value for it,
                // and so does any later assignment.
                _Text = StructuralObject.SetValidValue(value, false);
                ReportPropertyChanged("Text");
            }
        }
        private global::System.String _Text;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String PrintoutText
        {
            get
            {
                return _PrintoutText;
            }
            set
            {
                ReportPropertyChanging("PrintoutText");
                _PrintoutText = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PrintoutText");
            }
        }
        private global::System.String _PrintoutText;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Boolean UseInSchedular
        {
            get
            {
                return _UseInSchedular;
            }
            set
            {
                ReportPropertyChanging("UseInSchedular");
                // A plain Boolean has no null case, so SetValidValue only passes the value
                // through.
                _UseInSchedular = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UseInSchedular");
            }
        }
        private global::System.Boolean _UseInSchedular;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String Amount
        {
            get
            {
                return _Amount;
            }
            set
            {
                ReportPropertyChanging("Amount");
                _Amount = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Amount");
            }
        }
        private global::System.String _Amount;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Byte> Duration
        {
            get
            {
                return _Duration;
            }
            set
            {
                // Duration is a nullable byte and holds 0 to 255. A caller converting a larger int
                // must cast it: in an unchecked context 300 wraps to 44 (300 − 256), and in a
                // checked context the cast throws.
                ReportPropertyChanging("Duration");
                _Duration = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Duration");
            }
        }
        private global::System.Nullable<global::System.Byte> _Duration;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Byte> Duration_ID
        {
            get
            {
                return _Duration_ID;
            }
            set
            {
                ReportPropertyChanging("Duration_ID");
                // Duration_ID is a byte as well, so it has the same 0 to 255 range and the same
                // casting rule as Duration.
                _Duration_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Duration_ID");
            }
        }
        private global::System.Nullable<global::System.Byte> _Duration_ID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> Measurement_ID
        {
            get
            {
                return _Measurement_ID;
            }
            set
            {
                ReportPropertyChanging("Measurement_ID");
                _Measurement_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Measurement_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _Measurement_ID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> TreatmentCode_ID
        {
            get
            {
                return _TreatmentCode_ID;
            }
            set
            {
                ReportPropertyChanging("TreatmentCode_ID");
                _TreatmentCode_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TreatmentCode_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _TreatmentCode_ID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Price_GUID
        {
            get
            {
                return _Price_GUID;
            }
            set
            {
                ReportPropertyChanging("Price_GUID");
                // Nullable<Guid> also passes through SetValidValue unchanged. Guid.Empty is a real
                // value here and is not treated as null.
                _Price_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Price_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Price_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Insurance_GUID
        {
            get
            {
                return _Insurance_GUID;
            }
            set
            {
                ReportPropertyChanging("Insurance_GUID");
                _Insurance_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Insurance_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Insurance_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Insurance2_GUID
        {
            get
            {
                return _Insurance2_GUID;
            }
            set
            {
                ReportPropertyChanging("Insurance2_GUID");
                _Insurance2_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Insurance2_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Insurance2_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Insurance3_GUID
        {
            get
            {
                return _Insurance3_GUID;
            }
            set
            {
                ReportPropertyChanging("Insurance3_GUID");
                _Insurance3_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Insurance3_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Insurance3_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Byte> InsuranceType
        {
            get
            {
                return _InsuranceType;
            }
            set
            {
                ReportPropertyChanging("InsuranceType");
                // InsuranceType and SurfaceIndex are nullable bytes as well, so anything outside 0
                // to 255 has to be cast by the caller, as with Duration.
                _InsuranceType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("InsuranceType");
            }
        }
        private global::System.Nullable<global::System.Byte> _InsuranceType;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Byte> SurfaceIndex
        {
            get
            {
                return _SurfaceIndex;
            }
            set
            {
                ReportPropertyChanging("SurfaceIndex");
                _SurfaceIndex = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SurfaceIndex");
            }
        }
        private global::System.Nullable<global::System.Byte> _SurfaceIndex;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Material_GUID
        {
            get
            {
                return _Material_GUID;
            }
            set
            {
                ReportPropertyChanging("Material_GUID");
                _Material_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Material_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Material_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Liner_GUID
        {
            get
            {
                return _Liner_GUID;
            }
            set
            {
                ReportPropertyChanging("Liner_GUID");
                _Liner_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Liner_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Liner_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Bonding_GUID
        {
            get
            {
                return _Bonding_GUID;
            }
            set
            {
                ReportPropertyChanging("Bonding_GUID");
                _Bonding_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Bonding_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Bonding_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Etch_GUID
        {
            get
            {
                return _Etch_GUID;
            }
            set
            {
                ReportPropertyChanging("Etch_GUID");
                _Etch_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Etch_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Etch_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Cement_GUID
        {
            get
            {
                return _Cement_GUID;
            }
            set
            {
                ReportPropertyChanging("Cement_GUID");
                _Cement_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Cement_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Cement_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Int32> EventValue
        {
            get
            {
                return _EventValue;
            }
            set
            {
                ReportPropertyChanging("EventValue");
                _EventValue = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EventValue");
            }
        }
        private global::System.Nullable<global::System.Int32> _EventValue;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.Nullable<global::System.Guid> Parent_GUID
        {
            get
            {
                return _Parent_GUID;
            }
            set
            {
                ReportPropertyChanging("Parent_GUID");
                // Parent_GUID is a nullable Guid like the other GUID columns, so it can be cleared
                // by assigning null.
                _Parent_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Parent_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Parent_GUID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String DiagnosisCode
        {
            get
            {
                return _DiagnosisCode;
            }
            set
            {
                ReportPropertyChanging("DiagnosisCode");
                _DiagnosisCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DiagnosisCode");
            }
        }
        private global::System.String _DiagnosisCode;

        #endregion

        #region Navigation Properties
    
        /// <summary>
        /// XmlIgnore and SoapIgnore keep this collection out of XML and SOAP serialization.
        /// DataMember still includes it in DataContract serialization, where the IsReference
        /// setting on the class keeps shared objects from being written twice.
        /// </summary>
        [XmlIgnore]
        [SoapIgnore]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("ExecuteOrderModel", "FK_lnkBookingTreatment_Treatment_GUID", "lnkBookingTreatment")]
        public EntityCollection<OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.lnkBookingTreatment> lnkBookingTreatment
        {
            get
            {
                // The getter holds no field of its own. It asks the RelationshipManager for the
                // collection under the relationship name and target role, so the related rows
                // depend on what the context has loaded or attached.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.lnkBookingTreatment>("ExecuteOrderModel.FK_lnkBookingTreatment_Treatment_GUID", "lnkBookingTreatment");
            }
            set
            {
                // A null value is ignored and the existing related collection stays as it is. A
                // non-null collection is handed to InitializeRelatedCollection, which DataContract
                // deserialization uses to attach the deserialized link rows to this entity.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.lnkBookingTreatment>("ExecuteOrderModel.FK_lnkBookingTreatment_Treatment_GUID", "lnkBookingTreatment", value);
                }
            }
        }

        #endregion

    }
}
