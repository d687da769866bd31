/*
 * Maps an order row of the ExecuteOrderModel entity model onto an Entity Framework EntityObject
 * that holds a set of BaseBookingObject bookings. CreateExecuteOrder fills the eight required
 * scalars through their setters and leaves the nullable ones null. Every scalar setter reports
 * Changing and Changed to the change tracker around the store, framed by partial hooks; only the
 * GUID key setter skips an unchanged value. BaseBookingObjects reads and writes the same
 * FK_BaseBookingObject_ExecuteOrder_GUID relationship that BaseBookingObject.ExecuteOrder uses, so
 * the RelationshipManager keeps the order's collection and each booking's reference consistent.
 */
namespace OPUS.BusinessLogic.DA.EF.ExecuteOrderModel
{
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    using System;
    
    [Serializable()]
    [DataContract(IsReference=true)]
    [EdmEntityTypeAttribute(NamespaceName="ExecuteOrderModel", Name="ExecuteOrder")]
    public partial class ExecuteOrder : EntityObject
    {
        #region Factory Method
        /// <summary>
        /// Create a new ExecuteOrder object.
        /// </summary>
        /// <param name="executeOrderGUID">Initial value of the ExecuteOrderGUID property.</param>
        /// <param name="tS_ExecuteOrder">Initial value of the TS_ExecuteOrder property.</param>
        /// <param name="customer_ID">Initial value of the Customer_ID property.</param>
        /// <param name="user_ID">Initial value of the User_ID property.</param>
        /// <param name="createdDate">Initial value of the CreatedDate property.</param>
        /// <param name="linkedAppointments">Initial value of the LinkedAppointments property.</param>
        /// <param name="shortNotice">Initial value of the ShortNotice property.</param>
        /// <param name="ghostType">Initial value of the GhostType property.</param>
        public static ExecuteOrder CreateExecuteOrder(global::System.Guid executeOrderGUID, global::System.Byte[] tS_ExecuteOrder, global::System.Int32 customer_ID, global::System.Int32 user_ID, global::System.DateTime createdDate, global::System.Boolean linkedAppointments, global::System.Boolean shortNotice, global::System.Byte ghostType)
        {
            // ExecuteOrderDentalRecord_ID, Business_ID, Employee_ID, MessageForReception and
            // ReminderNotes are left null here. BaseBookingObjects starts empty.
            ExecuteOrder executeOrder = new ExecuteOrder();
            // The key goes through its setter, whose equality check means a GUID equal to the
            // current field value produces no notifications.
            executeOrder.ExecuteOrderGUID = executeOrderGUID;
            executeOrder.TS_ExecuteOrder = tS_ExecuteOrder;
            executeOrder.Customer_ID = customer_ID;
            executeOrder.User_ID = user_ID;
            executeOrder.CreatedDate = createdDate;
            executeOrder.LinkedAppointments = linkedAppointments;
            executeOrder.ShortNotice = shortNotice;
            // GhostType is a required byte and is stored as given. The setter applies no range
            // beyond the byte's own 0 to 255.
            executeOrder.GhostType = ghostType;
            return executeOrder;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// EntityKeyProperty=true makes ExecuteOrderGUID the key that identifies the order in a
        /// context. BaseBookingObject relates to orders through
        /// FK_BaseBookingObject_ExecuteOrder_GUID.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=true, IsNullable=false)]
        [DataMember()]
        public global::System.Guid ExecuteOrderGUID
        {
            get
            {
                return _ExecuteOrderGUID;
            }
            set
            {
                // This is the only setter in this class that returns early on an unchanged value.
                // Assigning the same GUID again fires no hooks or change reports, which keeps a
                // same-value assignment away from Entity Framework's refusal to change the key of
                // a tracked entity.
                if (_ExecuteOrderGUID != value)
                {
                    ExecuteOrderGUIDChanging(value);
                    ReportPropertyChanging("ExecuteOrderGUID");
                    _ExecuteOrderGUID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("ExecuteOrderGUID");
                    ExecuteOrderGUIDChanged();
                }
            }
        }
        private global::System.Guid _ExecuteOrderGUID;
        /// <summary>
        /// The key hooks here are named ExecuteOrderGUIDChanging and ExecuteOrderGUIDChanged,
        /// without the On prefix the other hooks use. An implementation must use these exact names
        /// to be called.
        /// </summary>
        partial void ExecuteOrderGUIDChanging(global::System.Guid value);
        partial void ExecuteOrderGUIDChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Byte[] TS_ExecuteOrder
        {
            get
            {
                // The getter goes through StructuralObject.GetValidValue rather than returning the
                // field, unlike the other scalar getters here.
                return StructuralObject.GetValidValue(_TS_ExecuteOrder);
            }
            set
            {
                // There is no equality check from here on. Re-assigning the current value still
                // runs both hooks and reports the property as changed.
                OnTS_ExecuteOrderChanging(value);
                ReportPropertyChanging("TS_ExecuteOrder");
                _TS_ExecuteOrder = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TS_ExecuteOrder");
                OnTS_ExecuteOrderChanged();
            }
        }
        private global::System.Byte[] _TS_ExecuteOrder;
        partial void OnTS_ExecuteOrderChanging(global::System.Byte[] value);
        partial void OnTS_ExecuteOrderChanged();
        /// <summary>
        /// A nullable int: null is stored as given, and no check ties the number to another row.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> ExecuteOrderDentalRecord_ID
        {
            get
            {
                return _ExecuteOrderDentalRecord_ID;
            }
            set
            {
                OnExecuteOrderDentalRecord_IDChanging(value);
                ReportPropertyChanging("ExecuteOrderDentalRecord_ID");
                _ExecuteOrderDentalRecord_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExecuteOrderDentalRecord_ID");
                OnExecuteOrderDentalRecord_IDChanged();
            }
        }
        private Nullable<global::System.Int32> _ExecuteOrderDentalRecord_ID;
        partial void OnExecuteOrderDentalRecord_IDChanging(Nullable<global::System.Int32> value);
        partial void OnExecuteOrderDentalRecord_IDChanged();
        /// <summary>
        /// Customer_ID is required and set by the factory. Any int is accepted, including zero and
        /// negative values.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 Customer_ID
        {
            get
            {
                return _Customer_ID;
            }
            set
            {
                OnCustomer_IDChanging(value);
                ReportPropertyChanging("Customer_ID");
                _Customer_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Customer_ID");
                OnCustomer_IDChanged();
            }
        }
        private global::System.Int32 _Customer_ID;
        partial void OnCustomer_IDChanging(global::System.Int32 value);
        partial void OnCustomer_IDChanged();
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
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> Employee_ID
        {
            get
            {
                return _Employee_ID;
            }
            set
            {
                OnEmployee_IDChanging(value);
                ReportPropertyChanging("Employee_ID");
                _Employee_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Employee_ID");
                OnEmployee_IDChanged();
            }
        }
        private Nullable<global::System.Int32> _Employee_ID;
        partial void OnEmployee_IDChanging(Nullable<global::System.Int32> value);
        partial void OnEmployee_IDChanged();
        /// <summary>
        /// User_ID is required like Customer_ID. The setter does not check it against any other
        /// property.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 User_ID
        {
            get
            {
                return _User_ID;
            }
            set
            {
                OnUser_IDChanging(value);
                ReportPropertyChanging("User_ID");
                _User_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("User_ID");
                OnUser_IDChanged();
            }
        }
        private global::System.Int32 _User_ID;
        partial void OnUser_IDChanging(global::System.Int32 value);
        partial void OnUser_IDChanged();
        /// <summary>
        /// A required DateTime. On an instance never passed through the factory or this setter, it
        /// holds DateTime.MinValue.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.DateTime CreatedDate
        {
            get
            {
                return _CreatedDate;
            }
            set
            {
                OnCreatedDateChanging(value);
                ReportPropertyChanging("CreatedDate");
                _CreatedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreatedDate");
                OnCreatedDateChanged();
            }
        }
        private global::System.DateTime _CreatedDate;
        partial void OnCreatedDateChanging(global::System.DateTime value);
        partial void OnCreatedDateChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Boolean LinkedAppointments
        {
            get
            {
                return _LinkedAppointments;
            }
            set
            {
                OnLinkedAppointmentsChanging(value);
                ReportPropertyChanging("LinkedAppointments");
                _LinkedAppointments = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LinkedAppointments");
                OnLinkedAppointmentsChanged();
            }
        }
        private global::System.Boolean _LinkedAppointments;
        partial void OnLinkedAppointmentsChanging(global::System.Boolean value);
        partial void OnLinkedAppointmentsChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String MessageForReception
        {
            get
            {
                return _MessageForReception;
            }
            set
            {
                OnMessageForReceptionChanging(value);
                ReportPropertyChanging("MessageForReception");
                // Passing true as isNullable lets a null message be stored. This setter makes no
                // length check.
                _MessageForReception = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MessageForReception");
                OnMessageForReceptionChanged();
            }
        }
        private global::System.String _MessageForReception;
        partial void OnMessageForReceptionChanging(global::System.String value);
        partial void OnMessageForReceptionChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public global::System.String ReminderNotes
        {
            get
            {
                return _ReminderNotes;
            }
            set
            {
                OnReminderNotesChanging(value);
                ReportPropertyChanging("ReminderNotes");
                _ReminderNotes = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReminderNotes");
                OnReminderNotesChanged();
            }
        }
        private global::System.String _ReminderNotes;
        partial void OnReminderNotesChanging(global::System.String value);
        partial void OnReminderNotesChanged();
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Boolean ShortNotice
        {
            get
            {
                return _ShortNotice;
            }
            set
            {
                OnShortNoticeChanging(value);
                ReportPropertyChanging("ShortNotice");
                _ShortNotice = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ShortNotice");
                OnShortNoticeChanged();
            }
        }
        private global::System.Boolean _ShortNotice;
        partial void OnShortNoticeChanging(global::System.Boolean value);
        partial void OnShortNoticeChanged();
        /// <summary>
        /// Required byte. Like Duration on BaseBookingObject, no meaning or range beyond the type
        /// is enforced here.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=false)]
        [DataMember()]
        public global::System.Byte GhostType
        {
            get
            {
                return _GhostType;
            }
            set
            {
                OnGhostTypeChanging(value);
                ReportPropertyChanging("GhostType");
                _GhostType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("GhostType");
                OnGhostTypeChanged();
            }
        }
        private global::System.Byte _GhostType;
        partial void OnGhostTypeChanging(global::System.Byte value);
        partial void OnGhostTypeChanged();
        #endregion

        #region Navigation Properties
        /// <summary>
        /// XmlIgnore and SoapIgnore keep this collection out of XML and SOAP output. DataMember
        /// with the class's IsReference=true lets the DataContractSerializer write each booking
        /// once, even though each booking points back to this order.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("ExecuteOrderModel", "FK_BaseBookingObject_ExecuteOrder_GUID", "BaseBookingObject")]
        public EntityCollection<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.BaseBookingObject> BaseBookingObjects
        {
            get
            {
                // Each call returns the live collection for the BaseBookingObject end. Adding a
                // booking sets that booking's ExecuteOrder reference to this order, and removing
                // it clears that reference.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.BaseBookingObject>("ExecuteOrderModel.FK_BaseBookingObject_ExecuteOrder_GUID", "BaseBookingObject");
            }
            set
            {
                // A null assignment is ignored and leaves the current collection in place. A
                // non-null one, for example from deserialization, is attached through
                // InitializeRelatedCollection.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.BaseBookingObject>("ExecuteOrderModel.FK_BaseBookingObject_ExecuteOrder_GUID", "BaseBookingObject", value);
                }
            }
        }
        #endregion

    }
}
