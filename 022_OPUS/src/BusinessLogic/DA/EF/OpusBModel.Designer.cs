using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace OPUS.BusinessLogic.DA.EF
{
    #region Entities

    #region lnkTreatmentMakroTreatmentList
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="OpusBModel", Name="lnkTreatmentMakroTreatmentList")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class lnkTreatmentMakroTreatmentList : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new lnkTreatmentMakroTreatmentList object.
        /// </summary>
        /// <param name="treatmentList_GUID">Initial value of the TreatmentList_GUID property.</param>
        /// <param name="treatmentMakro_GUID">Initial value of the TreatmentMakro_GUID property.</param>
        /// <param name="treatmentCode_ID">Initial value of the TreatmentCode_ID property.</param>
        /// <param name="priority">Initial value of the Priority property.</param>
        public static lnkTreatmentMakroTreatmentList CreatelnkTreatmentMakroTreatmentList(global::System.Guid treatmentList_GUID, global::System.Guid treatmentMakro_GUID, global::System.Int32 treatmentCode_ID, global::System.Decimal priority)
        {
            lnkTreatmentMakroTreatmentList lnkTreatmentMakroTreatmentList = new lnkTreatmentMakroTreatmentList();
            lnkTreatmentMakroTreatmentList.TreatmentList_GUID = treatmentList_GUID;
            lnkTreatmentMakroTreatmentList.TreatmentMakro_GUID = treatmentMakro_GUID;
            lnkTreatmentMakroTreatmentList.TreatmentCode_ID = treatmentCode_ID;
            lnkTreatmentMakroTreatmentList.Priority = priority;
            return lnkTreatmentMakroTreatmentList;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Guid TreatmentList_GUID
        {
            get
            {
                return _TreatmentList_GUID;
            }
            set
            {
                if (_TreatmentList_GUID != value)
                {
                    OnTreatmentList_GUIDChanging(value);
                    ReportPropertyChanging("TreatmentList_GUID");
                    _TreatmentList_GUID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("TreatmentList_GUID");
                    OnTreatmentList_GUIDChanged();
                }
            }
        }
        private global::System.Guid _TreatmentList_GUID;
        partial void OnTreatmentList_GUIDChanging(global::System.Guid value);
        partial void OnTreatmentList_GUIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Guid TreatmentMakro_GUID
        {
            get
            {
                return _TreatmentMakro_GUID;
            }
            set
            {
                if (_TreatmentMakro_GUID != value)
                {
                    OnTreatmentMakro_GUIDChanging(value);
                    ReportPropertyChanging("TreatmentMakro_GUID");
                    _TreatmentMakro_GUID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("TreatmentMakro_GUID");
                    OnTreatmentMakro_GUIDChanged();
                }
            }
        }
        private global::System.Guid _TreatmentMakro_GUID;
        partial void OnTreatmentMakro_GUIDChanging(global::System.Guid value);
        partial void OnTreatmentMakro_GUIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 TreatmentCode_ID
        {
            get
            {
                return _TreatmentCode_ID;
            }
            set
            {
                if (_TreatmentCode_ID != value)
                {
                    OnTreatmentCode_IDChanging(value);
                    ReportPropertyChanging("TreatmentCode_ID");
                    _TreatmentCode_ID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("TreatmentCode_ID");
                    OnTreatmentCode_IDChanged();
                }
            }
        }
        private global::System.Int32 _TreatmentCode_ID;
        partial void OnTreatmentCode_IDChanging(global::System.Int32 value);
        partial void OnTreatmentCode_IDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Decimal Priority
        {
            get
            {
                return _Priority;
            }
            set
            {
                OnPriorityChanging(value);
                ReportPropertyChanging("Priority");
                _Priority = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Priority");
                OnPriorityChanged();
            }
        }
        private global::System.Decimal _Priority;
        partial void OnPriorityChanging(global::System.Decimal value);
        partial void OnPriorityChanged();
        #endregion
    
        #region Navigation Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("OpusBModel", "FK_lnkTreatmentMakroTreatmentList_TreatmentMakro_GUID", "TreatmentMakro")]
        public global::OPUS.BusinessLogic.DA.EF.TreatmentMakro TreatmentMakro
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.TreatmentMakro>("OpusBModel.FK_lnkTreatmentMakroTreatmentList_TreatmentMakro_GUID", "TreatmentMakro").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.TreatmentMakro>("OpusBModel.FK_lnkTreatmentMakroTreatmentList_TreatmentMakro_GUID", "TreatmentMakro").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<global::OPUS.BusinessLogic.DA.EF.TreatmentMakro> TreatmentMakroReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.TreatmentMakro>("OpusBModel.FK_lnkTreatmentMakroTreatmentList_TreatmentMakro_GUID", "TreatmentMakro");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<global::OPUS.BusinessLogic.DA.EF.TreatmentMakro>("OpusBModel.FK_lnkTreatmentMakroTreatmentList_TreatmentMakro_GUID", "TreatmentMakro", value);
                }
            }
        }

        #endregion
    }
    #endregion
    
    #region TreatmentMakro
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="OpusBModel", Name="TreatmentMakro")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class TreatmentMakro : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new TreatmentMakro object.
        /// </summary>
        /// <param name="treatmentMakroGUID">Initial value of the TreatmentMakroGUID property.</param>
        /// <param name="makroName">Initial value of the MakroName property.</param>
        /// <param name="active">Initial value of the Active property.</param>
        public static TreatmentMakro CreateTreatmentMakro(global::System.Guid treatmentMakroGUID, global::System.String makroName, global::System.Boolean active)
        {
            TreatmentMakro treatmentMakro = new TreatmentMakro();
            treatmentMakro.TreatmentMakroGUID = treatmentMakroGUID;
            treatmentMakro.MakroName = makroName;
            treatmentMakro.Active = active;
            return treatmentMakro;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Guid TreatmentMakroGUID
        {
            get
            {
                return _TreatmentMakroGUID;
            }
            set
            {
                if (_TreatmentMakroGUID != value)
                {
                    OnTreatmentMakroGUIDChanging(value);
                    ReportPropertyChanging("TreatmentMakroGUID");
                    _TreatmentMakroGUID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("TreatmentMakroGUID");
                    OnTreatmentMakroGUIDChanged();
                }
            }
        }
        private global::System.Guid _TreatmentMakroGUID;
        partial void OnTreatmentMakroGUIDChanging(global::System.Guid value);
        partial void OnTreatmentMakroGUIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.String MakroName
        {
            get
            {
                return _MakroName;
            }
            set
            {
                OnMakroNameChanging(value);
                ReportPropertyChanging("MakroName");
                _MakroName = StructuralObject.SetValidValue(value, false);
                ReportPropertyChanged("MakroName");
                OnMakroNameChanged();
            }
        }
        private global::System.String _MakroName;
        partial void OnMakroNameChanging(global::System.String value);
        partial void OnMakroNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CreatedByUser_ID
        {
            get
            {
                return _CreatedByUser_ID;
            }
            set
            {
                OnCreatedByUser_IDChanging(value);
                ReportPropertyChanging("CreatedByUser_ID");
                _CreatedByUser_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreatedByUser_ID");
                OnCreatedByUser_IDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _CreatedByUser_ID;
        partial void OnCreatedByUser_IDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCreatedByUser_IDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreatedDate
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
        private global::System.Nullable<global::System.DateTime> _CreatedDate;
        partial void OnCreatedDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnCreatedDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean Active
        {
            get
            {
                return _Active;
            }
            set
            {
                OnActiveChanging(value);
                ReportPropertyChanging("Active");
                _Active = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
                OnActiveChanged();
            }
        }
        private global::System.Boolean _Active;
        partial void OnActiveChanging(global::System.Boolean value);
        partial void OnActiveChanged();
        #endregion
    
        #region Navigation Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("OpusBModel", "FK_lnkTreatmentMakroTreatmentList_TreatmentMakro_GUID", "lnkTreatmentMakroTreatmentList")]
        public EntityCollection<global::OPUS.BusinessLogic.DA.EF.lnkTreatmentMakroTreatmentList> lnkTreatmentMakroTreatmentList
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::OPUS.BusinessLogic.DA.EF.lnkTreatmentMakroTreatmentList>("OpusBModel.FK_lnkTreatmentMakroTreatmentList_TreatmentMakro_GUID", "lnkTreatmentMakroTreatmentList");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::OPUS.BusinessLogic.DA.EF.lnkTreatmentMakroTreatmentList>("OpusBModel.FK_lnkTreatmentMakroTreatmentList_TreatmentMakro_GUID", "lnkTreatmentMakroTreatmentList", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("OpusBModel", "FK_TreatmentMakro_CreatedByUser_ID", "User")]
        public global::OPUS.BusinessLogic.DA.EF.User User
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.User>("OpusBModel.FK_TreatmentMakro_CreatedByUser_ID", "User").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.User>("OpusBModel.FK_TreatmentMakro_CreatedByUser_ID", "User").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<global::OPUS.BusinessLogic.DA.EF.User> UserReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::OPUS.BusinessLogic.DA.EF.User>("OpusBModel.FK_TreatmentMakro_CreatedByUser_ID", "User");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<global::OPUS.BusinessLogic.DA.EF.User>("OpusBModel.FK_TreatmentMakro_CreatedByUser_ID", "User", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("OpusBModel", "FK_lnkTreatmentMakroTreatment_TreatmentMakro_GUID", "lnkTreatmentMakroTreatment")]
        public EntityCollection<global::OPUS.BusinessLogic.DA.EF.lnkTreatmentMakroTreatment> lnkTreatmentMakroTreatment
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::OPUS.BusinessLogic.DA.EF.lnkTreatmentMakroTreatment>("OpusBModel.FK_lnkTreatmentMakroTreatment_TreatmentMakro_GUID", "lnkTreatmentMakroTreatment");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::OPUS.BusinessLogic.DA.EF.lnkTreatmentMakroTreatment>("OpusBModel.FK_lnkTreatmentMakroTreatment_TreatmentMakro_GUID", "lnkTreatmentMakroTreatment", value);
                }
            }
        }

        #endregion
    }
    #endregion
    
    #region User
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="OpusBModel", Name="User")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class User : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new User object.
        /// </summary>
        /// <param name="userID">Initial value of the UserID property.</param>
        /// <param name="tS_User">Initial value of the TS_User property.</param>
        /// <param name="username">Initial value of the Username property.</param>
        /// <param name="fullName">Initial value of the FullName property.</param>
        /// <param name="forceUpdatePassword">Initial value of the ForceUpdatePassword property.</param>
        /// <param name="expires">Initial value of the Expires property.</param>
        public static User CreateUser(global::System.Int32 userID, global::System.Byte[] tS_User, global::System.String username, global::System.String fullName, global::System.Boolean forceUpdatePassword, global::System.Boolean expires)
        {
            User user = new User();
            user.UserID = userID;
            user.TS_User = tS_User;
            user.Username = username;
            user.FullName = fullName;
            user.ForceUpdatePassword = forceUpdatePassword;
            user.Expires = expires;
            return user;
        }
        #endregion
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 UserID
        {
            get
            {
                return _UserID;
            }
            set
            {
                if (_UserID != value)
                {
                    OnUserIDChanging(value);
                    ReportPropertyChanging("UserID");
                    _UserID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("UserID");
                    OnUserIDChanged();
                }
            }
        }
        private global::System.Int32 _UserID;
        partial void OnUserIDChanging(global::System.Int32 value);
        partial void OnUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Byte[] TS_User
        {
            get
            {
                return StructuralObject.GetValidValue(_TS_User);
            }
            set
            {
                OnTS_UserChanging(value);
                ReportPropertyChanging("TS_User");
                _TS_User = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TS_User");
                OnTS_UserChanged();
            }
        }
        private global::System.Byte[] _TS_User;
        partial void OnTS_UserChanging(global::System.Byte[] value);
        partial void OnTS_UserChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ExternalUser_ID
        {
            get
            {
                return _ExternalUser_ID;
            }
            set
            {
                OnExternalUser_IDChanging(value);
                ReportPropertyChanging("ExternalUser_ID");
                _ExternalUser_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExternalUser_ID");
                OnExternalUser_IDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _ExternalUser_ID;
        partial void OnExternalUser_IDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnExternalUser_IDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> Employee_ID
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
        private global::System.Nullable<global::System.Int32> _Employee_ID;
        partial void OnEmployee_IDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnEmployee_IDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.String Username
        {
            get
            {
                return _Username;
            }
            set
            {
                OnUsernameChanging(value);
                ReportPropertyChanging("Username");
                _Username = StructuralObject.SetValidValue(value, false);
                ReportPropertyChanged("Username");
                OnUsernameChanged();
            }
        }
        private global::System.String _Username;
        partial void OnUsernameChanging(global::System.String value);
        partial void OnUsernameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.String FullName
        {
            get
            {
                return _FullName;
            }
            set
            {
                OnFullNameChanging(value);
                ReportPropertyChanging("FullName");
                _FullName = StructuralObject.SetValidValue(value, false);
                ReportPropertyChanged("FullName");
                OnFullNameChanged();
            }
        }
        private global::System.String _FullName;
        partial void OnFullNameChanging(global::System.String value);
        partial void OnFullNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ShortName
        {
            get
            {
                return _ShortName;
            }
            set
            {
                OnShortNameChanging(value);
                ReportPropertyChanging("ShortName");
                _ShortName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ShortName");
                OnShortNameChanged();
            }
        }
        private global::System.String _ShortName;
        partial void OnShortNameChanging(global::System.String value);
        partial void OnShortNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
                _Description = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Description");
                OnDescriptionChanged();
            }
        }
        private global::System.String _Description;
        partial void OnDescriptionChanging(global::System.String value);
        partial void OnDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> Active
        {
            get
            {
                return _Active;
            }
            set
            {
                OnActiveChanging(value);
                ReportPropertyChanging("Active");
                _Active = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
                OnActiveChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _Active;
        partial void OnActiveChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnActiveChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> RegDeletedDate
        {
            get
            {
                return _RegDeletedDate;
            }
            set
            {
                OnRegDeletedDateChanging(value);
                ReportPropertyChanging("RegDeletedDate");
                _RegDeletedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RegDeletedDate");
                OnRegDeletedDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _RegDeletedDate;
        partial void OnRegDeletedDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnRegDeletedDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String PersonalIdentityNumber
        {
            get
            {
                return _PersonalIdentityNumber;
            }
            set
            {
                OnPersonalIdentityNumberChanging(value);
                ReportPropertyChanging("PersonalIdentityNumber");
                _PersonalIdentityNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PersonalIdentityNumber");
                OnPersonalIdentityNumberChanged();
            }
        }
        private global::System.String _PersonalIdentityNumber;
        partial void OnPersonalIdentityNumberChanging(global::System.String value);
        partial void OnPersonalIdentityNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean ForceUpdatePassword
        {
            get
            {
                return _ForceUpdatePassword;
            }
            set
            {
                OnForceUpdatePasswordChanging(value);
                ReportPropertyChanging("ForceUpdatePassword");
                _ForceUpdatePassword = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForceUpdatePassword");
                OnForceUpdatePasswordChanged();
            }
        }
        private global::System.Boolean _ForceUpdatePassword;
        partial void OnForceUpdatePasswordChanging(global::System.Boolean value);
        partial void OnForceUpdatePasswordChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean Expires
        {
            get
            {
                return _Expires;
            }
            set
            {
                OnExpiresChanging(value);
                ReportPropertyChanging("Expires");
                _Expires = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Expires");
                OnExpiresChanged();
            }
        }
        private global::System.Boolean _Expires;
        partial void OnExpiresChanging(global::System.Boolean value);
        partial void OnExpiresChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ExpiryDate
        {
            get
            {
                return _ExpiryDate;
            }
            set
            {
                OnExpiryDateChanging(value);
                ReportPropertyChanging("ExpiryDate");
                _ExpiryDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExpiryDate");
                OnExpiryDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _ExpiryDate;
        partial void OnExpiryDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnExpiryDateChanged();
        #endregion
    
        #region Navigation Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("OpusBModel", "FK_TreatmentMakro_CreatedByUser_ID", "TreatmentMakro")]
        public EntityCollection<global::OPUS.BusinessLogic.DA.EF.TreatmentMakro> TreatmentMakro
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::OPUS.BusinessLogic.DA.EF.TreatmentMakro>("OpusBModel.FK_TreatmentMakro_CreatedByUser_ID", "TreatmentMakro");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::OPUS.BusinessLogic.DA.EF.TreatmentMakro>("OpusBModel.FK_TreatmentMakro_CreatedByUser_ID", "TreatmentMakro", value);
                }
            }
        }

        #endregion
    }
    #endregion
    

    #endregion

    #region ComplexTypes
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmComplexTypeAttribute(NamespaceName="OpusBModel", Name="TEST")]
    [DataContractAttribute(IsReference=true)]
    [Serializable()]
    public partial class TEST : ComplexObject
    {
    }
    

    #endregion
    
}
