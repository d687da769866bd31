// The link of a treatment macro to one of its treatments (TreatmentMakro.lnkTreatmentMakroTreatment; table
// lnkTreatmentMakroTreatment).
using System;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;

namespace OPUS.BusinessLogic.DA.EF
{
    [EdmEntityTypeAttribute(NamespaceName="OpusBModel", Name="lnkTreatmentMakroTreatment")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class lnkTreatmentMakroTreatment : EntityObject
    {
        /// <summary>
        /// EntityKeyProperty=true makes this GUID the identity of the entity within the object
        /// context.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Guid lnkTreatmentMakroTreatmentGUID
        {
            get { return _lnkTreatmentMakroTreatmentGUID; }
            set
            {
                // The Changing and Changed calls bracket the assignment so the change tracker
                // records the edit. Without them, SaveChanges would not see the new value.
                ReportPropertyChanging("lnkTreatmentMakroTreatmentGUID");
                _lnkTreatmentMakroTreatmentGUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("lnkTreatmentMakroTreatmentGUID");
            }
        }
        private global::System.Guid _lnkTreatmentMakroTreatmentGUID;

        /// <summary>
        /// TreatmentMakro_GUID and Treatment_GUID hold the two ends of the link as plain GUIDs and
        /// cannot be null.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Guid TreatmentMakro_GUID
        {
            get { return _TreatmentMakro_GUID; }
            set
            {
                ReportPropertyChanging("TreatmentMakro_GUID");
                _TreatmentMakro_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TreatmentMakro_GUID");
            }
        }
        private global::System.Guid _TreatmentMakro_GUID;

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Guid Treatment_GUID
        {
            get { return _Treatment_GUID; }
            set
            {
                ReportPropertyChanging("Treatment_GUID");
                _Treatment_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Treatment_GUID");
            }
        }
        private global::System.Guid _Treatment_GUID;

        /// <summary>
        /// Priority is a non-nullable int, so a new link holds 0 until it is set.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 Priority
        {
            get { return _Priority; }
            set
            {
                ReportPropertyChanging("Priority");
                _Priority = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Priority");
            }
        }
        private global::System.Int32 _Priority;

        /// <summary>
        /// Number is the only property marked nullable.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Number
        {
            get { return _Number; }
            set
            {
                ReportPropertyChanging("Number");
                // The true argument lets SetValidValue accept null; with false it would throw on a
                // null string.
                _Number = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Number");
            }
        }
        private global::System.String _Number;
    }
}
