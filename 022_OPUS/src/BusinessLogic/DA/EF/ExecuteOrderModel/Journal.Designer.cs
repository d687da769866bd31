using System;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;
namespace OPUS.BusinessLogic.DA.EF.ExecuteOrderModel {
    #region Entities
    /// <summary>
    /// заяви за лабораторен../направления за лаборатории
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="ExecuteOrderModel", Name="Journal")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class Journal : EntityObject {
        /// <summary>
        /// Create a new Journal object.
        /// </summary>
        /// <param name="id">Initial value of the ID property.</param>
        /// <param name="fL1">Initial value of the FL1 property.</param>
        /// <param name="fL2">Initial value of the FL2 property.</param>
        /// <param name="fL3">Initial value of the FL3 property.</param>
        /// <param name="fL4">Initial value of the FL4 property.</param>
        /// <param name="fL5">Initial value of the FL5 property.</param>
        /// <param name="fakturert">Initial value of the Fakturert property.</param>
        /// <param name="skjult">Initial value of the Skjult property.</param>
        /// <param name="trans">Initial value of the Trans property.</param>
        /// <param name="garanti">Initial value of the Garanti property.</param>
        /// <param name="tVR99">Initial value of the TVR99 property.</param>
        /// <param name="forhojdErs">Initial value of the ForhojdErs property.</param>
        /// <param name="ecoExport_ID">Initial value of the EcoExport_ID property.</param>
        /// <param name="insuranceSystem">Initial value of the InsuranceSystem property.</param>
        /// <param name="refBel">Initial value of the RefBel property.</param>
        /// <param name="lockedByPatient">Initial value of the LockedByPatient property.</param>
        public static Journal CreateJournal(global::System.Int32 id, global::System.Boolean fL1, global::System.Boolean fL2, global::System.Boolean fL3, global::System.Boolean fL4, global::System.Boolean fL5, global::System.Boolean fakturert, global::System.Boolean skjult, global::System.Boolean trans, global::System.Boolean garanti, global::System.Boolean tVR99, global::System.Boolean forhojdErs, global::System.Int32 ecoExport_ID, global::System.Int32 insuranceSystem, global::System.Double refBel, global::System.Boolean lockedByPatient) {
            Journal journal = new Journal();
            journal.ID = id;
            journal.FL1 = fL1;
            journal.FL2 = fL2;
            journal.FL3 = fL3;
            journal.FL4 = fL4;
            journal.FL5 = fL5;
            journal.Fakturert = fakturert;
            journal.Skjult = skjult;
            journal.Trans = trans;
            journal.Garanti = garanti;
            journal.TVR99 = tVR99;
            journal.ForhojdErs = forhojdErs;
            journal.EcoExport_ID = ecoExport_ID;
            journal.InsuranceSystem = insuranceSystem;
            journal.RefBel = refBel;
            journal.LockedByPatient = lockedByPatient;
            return journal;
        }
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 ID {
            get {
                return _ID;
            }
            set {
                if (_ID != value) {
                    ReportPropertyChanging("ID");
                    _ID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("ID");
                }
            }
        }
        private global::System.Int32 _ID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// нужна за да се знае дали е създаден запис. (за двата филиала)
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> User_ID {
            get {
                return _User_ID;
            }
            set {
                ReportPropertyChanging("User_ID");
                _User_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("User_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _User_ID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// връзка със заявки и медодици
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> BID {
            get {
                return _BID;
            }
            set {
                ReportPropertyChanging("BID");
                _BID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BID");
            }
        }
        private global::System.Nullable<global::System.Int32> _BID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// връзка с режим
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RID {
            get {
                return _RID;
            }
            set {
                ReportPropertyChanging("RID");
                _RID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RID");
            }
        }
        private global::System.Nullable<global::System.Int32> _RID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// Колонката е да се запази АнБетId ако в един запис има к-во само за 95 тогава колонката АнБетId = AnBetID от р-ра за 95 като се запише
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> AnBetID {
            get {
                return _AnBetID;
            }
            set {
                ReportPropertyChanging("AnBetID");
                _AnBetID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AnBetID");
            }
        }
        private global::System.Nullable<global::System.Int32> _AnBetID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// пациент
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PID {
            get {
                return _PID;
            }
            set {
                ReportPropertyChanging("PID");
                _PID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PID");
            }
        }
        private global::System.Nullable<global::System.Int32> _PID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// ref към OPUS.PriceLists.GUID
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Guid> PriceList_GUID {
            get {
                return _PriceList_GUID;
            }
            set {
                ReportPropertyChanging("PriceList_GUID");
                _PriceList_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PriceList_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _PriceList_GUID;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Guid> InsuranceList_GUID {
            get {
                return _InsuranceList_GUID;
            }
            set {
                ReportPropertyChanging("InsuranceList_GUID");
                _InsuranceList_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("InsuranceList_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _InsuranceList_GUID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// ref към OPUS.Prices.GUID
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Guid> Price_GUID {
            get {
                return _Price_GUID;
            }
            set {
                ReportPropertyChanging("Price_GUID");
                _Price_GUID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Price_GUID");
            }
        }
        private global::System.Nullable<global::System.Guid> _Price_GUID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// връзка с таблица фактури
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> FaktID {
            get {
                return _FaktID;
            }
            set {
                ReportPropertyChanging("FaktID");
                _FaktID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FaktID");
            }
        }
        private global::System.Nullable<global::System.Int32> _FaktID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// връзка с бетуха(кода на режима)
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> BetID {
            get {
                return _BetID;
            }
            set {
                ReportPropertyChanging("BetID");
                _BetID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BetID");
            }
        }
        private global::System.Nullable<global::System.Int32> _BetID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// не се използва
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> KretsID {
            get {
                return _KretsID;
            }
            set {
                ReportPropertyChanging("KretsID");
                _KretsID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("KretsID");
            }
        }
        private global::System.Nullable<global::System.Int32> _KretsID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// само за записани в opus.dbf системата
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> TidsDebTid {
            get {
                return _TidsDebTid;
            }
            set {
                ReportPropertyChanging("TidsDebTid");
                _TidsDebTid = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TidsDebTid");
            }
        }
        private global::System.Nullable<global::System.Int16> _TidsDebTid;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// код на рновполк
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Takst {
            get {
                return _Takst;
            }
            set {
                ReportPropertyChanging("Takst");
                _Takst = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Takst");
            }
        }
        private global::System.String _Takst;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// не се използва кода е в колонка takstid
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> Kode {
            get {
                return _Kode;
            }
            set {
                ReportPropertyChanging("Kode");
                _Kode = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Kode");
            }
        }
        private global::System.Nullable<global::System.Int16> _Kode;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// не се използва
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> CodeX {
            get {
                return _CodeX;
            }
            set {
                ReportPropertyChanging("CodeX");
                _CodeX = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CodeX");
            }
        }
        private global::System.Nullable<global::System.Int16> _CodeX;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// не се използва
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> CodeY {
            get {
                return _CodeY;
            }
            set {
                ReportPropertyChanging("CodeY");
                _CodeY = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CodeY");
            }
        }
        private global::System.Nullable<global::System.Int16> _CodeY;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// код за действие
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String TakstID {
            get {
                return _TakstID;
            }
            set {
                ReportPropertyChanging("TakstID");
                _TakstID = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TakstID");
            }
        }
        private global::System.String _TakstID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// код от кат БГ
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String InternalCode {
            get {
                return _InternalCode;
            }
            set {
                ReportPropertyChanging("InternalCode");
                _InternalCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("InternalCode");
            }
        }
        private global::System.String _InternalCode;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// код за ценоразпис
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String PriceCode {
            get {
                return _PriceCode;
            }
            set {
                ReportPropertyChanging("PriceCode");
                _PriceCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PriceCode");
            }
        }
        private global::System.String _PriceCode;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// текст на услугата изцяло писан типичен за едни стоматлог.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Tekst {
            get {
                return _Tekst;
            }
            set {
                ReportPropertyChanging("Tekst");
                _Tekst = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Tekst");
            }
        }
        private global::System.String _Tekst;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// не се използва
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> Tann {
            get {
                return _Tann;
            }
            set {
                ReportPropertyChanging("Tann");
                _Tann = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Tann");
            }
        }
        private global::System.Nullable<global::System.Int16> _Tann;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean FL1 {
            get {
                return _FL1;
            }
            set {
                ReportPropertyChanging("FL1");
                _FL1 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FL1");
            }
        }
        private global::System.Boolean _FL1;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean FL2 {
            get {
                return _FL2;
            }
            set {
                ReportPropertyChanging("FL2");
                _FL2 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FL2");
            }
        }
        private global::System.Boolean _FL2;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean FL3 {
            get {
                return _FL3;
            }
            set {
                ReportPropertyChanging("FL3");
                _FL3 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FL3");
            }
        }
        private global::System.Boolean _FL3;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean FL4 {
            get {
                return _FL4;
            }
            set {
                ReportPropertyChanging("FL4");
                _FL4 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FL4");
            }
        }
        private global::System.Boolean _FL4;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean FL5 {
            get {
                return _FL5;
            }
            set {
                ReportPropertyChanging("FL5");
                _FL5 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FL5");
            }
        }
        private global::System.Boolean _FL5;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// За съхранение на данните от картон 2 и 3 които сега се записват в кодовете на режимите.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> Surface {
            get {
                return _Surface;
            }
            set {
                ReportPropertyChanging("Surface");
                _Surface = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Surface");
            }
        }
        private global::System.Nullable<global::System.Int32> _Surface;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// за съхранение на данните от картон 2 и 3 които сега се записват в кодовете на режимите.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RootSurface {
            get {
                return _RootSurface;
            }
            set {
                ReportPropertyChanging("RootSurface");
                _RootSurface = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RootSurface");
            }
        }
        private global::System.Nullable<global::System.Int32> _RootSurface;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// за съхранение на данните от картон 2 и 3 които сега се записват в кодовете на режимите.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RootCanal {
            get {
                return _RootCanal;
            }
            set {
                ReportPropertyChanging("RootCanal");
                _RootCanal = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RootCanal");
            }
        }
        private global::System.Nullable<global::System.Int32> _RootCanal;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// дата на извършване.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> Dato {
            get {
                return _Dato;
            }
            set {
                ReportPropertyChanging("Dato");
                _Dato = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Dato");
            }
        }
        private global::System.Nullable<global::System.DateTime> _Dato;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// фактурирана
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean Fakturert {
            get {
                return _Fakturert;
            }
            set {
                ReportPropertyChanging("Fakturert");
                _Fakturert = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Fakturert");
            }
        }
        private global::System.Boolean _Fakturert;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// статус м into base status. 1, 
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Status {
            get {
                return _Status;
            }
            set {
                ReportPropertyChanging("Status");
                _Status = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Status");
            }
        }
        private global::System.String _Status;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> Hon {
            get {
                return _Hon;
            }
            set {
                ReportPropertyChanging("Hon");
                _Hon = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Hon");
            }
        }
        private global::System.Nullable<global::System.Double> _Hon;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> FkHon {
            get {
                return _FkHon;
            }
            set {
                ReportPropertyChanging("FkHon");
                _FkHon = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FkHon");
            }
        }
        private global::System.Nullable<global::System.Double> _FkHon;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> RefHon {
            get {
                return _RefHon;
            }
            set {
                ReportPropertyChanging("RefHon");
                _RefHon = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RefHon");
            }
        }
        private global::System.Nullable<global::System.Double> _RefHon;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> AHon {
            get {
                return _AHon;
            }
            set {
                ReportPropertyChanging("AHon");
                _AHon = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AHon");
            }
        }
        private global::System.Nullable<global::System.Double> _AHon;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// от коя направа е направено на зъба. за алкалонс.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RefTB {
            get {
                return _RefTB;
            }
            set {
                ReportPropertyChanging("RefTB");
                _RefTB = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RefTB");
            }
        }
        private global::System.Nullable<global::System.Int32> _RefTB;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// връзка към primarydata  където са описани направите за зъптехника/лабаротория
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RefTBID {
            get {
                return _RefTBID;
            }
            set {
                ReportPropertyChanging("RefTBID");
                _RefTBID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RefTBID");
            }
        }
        private global::System.Nullable<global::System.Int32> _RefTBID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// Винаги да е false;
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean Skjult {
            get {
                return _Skjult;
            }
            set {
                ReportPropertyChanging("Skjult");
                _Skjult = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Skjult");
            }
        }
        private global::System.Boolean _Skjult;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// да се прехвърли в стария опус
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean Trans {
            get {
                return _Trans;
            }
            set {
                ReportPropertyChanging("Trans");
                _Trans = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Trans");
            }
        }
        private global::System.Boolean _Trans;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// не се използва
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> OldFaktId {
            get {
                return _OldFaktId;
            }
            set {
                ReportPropertyChanging("OldFaktId");
                _OldFaktId = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OldFaktId");
            }
        }
        private global::System.Nullable<global::System.Int32> _OldFaktId;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// Не се използва
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> KvittNr {
            get {
                return _KvittNr;
            }
            set {
                ReportPropertyChanging("KvittNr");
                _KvittNr = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("KvittNr");
            }
        }
        private global::System.Nullable<global::System.Int32> _KvittNr;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// SubID ако тази действие е между две
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SubID {
            get {
                return _SubID;
            }
            set {
                ReportPropertyChanging("SubID");
                _SubID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SubID");
            }
        }
        private global::System.Nullable<global::System.Int32> _SubID;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> FaktHon {
            get {
                return _FaktHon;
            }
            set {
                ReportPropertyChanging("FaktHon");
                _FaktHon = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FaktHon");
            }
        }
        private global::System.Nullable<global::System.Double> _FaktHon;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean Garanti {
            get {
                return _Garanti;
            }
            set {
                ReportPropertyChanging("Garanti");
                _Garanti = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Garanti");
            }
        }
        private global::System.Boolean _Garanti;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// за съхранение на данните от картон 2 и 3 които сега се записват в кодовете на режимите.
        /// 4 - процент по техник, 		01
        /// 5 - процент прихващане 		00
        /// 
        /// 5 - закръгляне  0 - без заорограляне 1- надолу 2- нагоре 06
        /// 
        /// 5 -за комплекские ценоразписи код 2 - 07
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Fordeling {
            get {
                return _Fordeling;
            }
            set {
                ReportPropertyChanging("Fordeling");
                _Fordeling = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Fordeling");
            }
        }
        private global::System.String _Fordeling;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> TVRID {
            get {
                return _TVRID;
            }
            set {
                ReportPropertyChanging("TVRID");
                _TVRID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TVRID");
            }
        }
        private global::System.Nullable<global::System.Int32> _TVRID;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> RefDato {
            get {
                return _RefDato;
            }
            set {
                ReportPropertyChanging("RefDato");
                _RefDato = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RefDato");
            }
        }
        private global::System.Nullable<global::System.DateTime> _RefDato;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> SignDato {
            get {
                return _SignDato;
            }
            set {
                ReportPropertyChanging("SignDato");
                _SignDato = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SignDato");
            }
        }
        private global::System.Nullable<global::System.DateTime> _SignDato;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Debitering {
            get {
                return _Debitering;
            }
            set {
                ReportPropertyChanging("Debitering");
                _Debitering = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Debitering");
            }
        }
        private global::System.String _Debitering;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> MvaSats {
            get {
                return _MvaSats;
            }
            set {
                ReportPropertyChanging("MvaSats");
                _MvaSats = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MvaSats");
            }
        }
        private global::System.Nullable<global::System.Double> _MvaSats;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> FkHon2 {
            get {
                return _FkHon2;
            }
            set {
                ReportPropertyChanging("FkHon2");
                _FkHon2 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FkHon2");
            }
        }
        private global::System.Nullable<global::System.Double> _FkHon2;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean TVR99 {
            get {
                return _TVR99;
            }
            set {
                ReportPropertyChanging("TVR99");
                _TVR99 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TVR99");
            }
        }
        private global::System.Boolean _TVR99;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> SBID {
            get {
                return _SBID;
            }
            set {
                ReportPropertyChanging("SBID");
                _SBID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SBID");
            }
        }
        private global::System.Nullable<global::System.Int32> _SBID;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> Refusjon {
            get {
                return _Refusjon;
            }
            set {
                ReportPropertyChanging("Refusjon");
                _Refusjon = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Refusjon");
            }
        }
        private global::System.Nullable<global::System.Int16> _Refusjon;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean ForhojdErs {
            get {
                return _ForhojdErs;
            }
            set {
                ReportPropertyChanging("ForhojdErs");
                _ForhojdErs = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForhojdErs");
            }
        }
        private global::System.Boolean _ForhojdErs;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String UtskTekst {
            get {
                return _UtskTekst;
            }
            set {
                ReportPropertyChanging("UtskTekst");
                _UtskTekst = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UtskTekst");
            }
        }
        private global::System.String _UtskTekst;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> AID {
            get {
                return _AID;
            }
            set {
                ReportPropertyChanging("AID");
                _AID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AID");
            }
        }
        private global::System.Nullable<global::System.Int32> _AID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// заболяване/диагноза като стринг и съдържа точка/тире при български код!!! при еврокодовете не съдържа.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ICD10 {
            get {
                return _ICD10;
            }
            set {
                ReportPropertyChanging("ICD10");
                _ICD10 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ICD10");
            }
        }
        private global::System.String _ICD10;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String NCSP {
            get {
                return _NCSP;
            }
            set {
                ReportPropertyChanging("NCSP");
                _NCSP = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("NCSP");
            }
        }
        private global::System.String _NCSP;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> TransHon {
            get {
                return _TransHon;
            }
            set {
                ReportPropertyChanging("TransHon");
                _TransHon = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TransHon");
            }
        }
        private global::System.Nullable<global::System.Double> _TransHon;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RotFlate {
            get {
                return _RotFlate;
            }
            set {
                ReportPropertyChanging("RotFlate");
                _RotFlate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RotFlate");
            }
        }
        private global::System.Nullable<global::System.Int32> _RotFlate;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// изтеглен текст от подобни ценоразписи
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String TakstIDText {
            get {
                return _TakstIDText;
            }
            set {
                ReportPropertyChanging("TakstIDText");
                _TakstIDText = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TakstIDText");
            }
        }
        private global::System.String _TakstIDText;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// изследвания/снимки ... за зъболекари. не са узвавани
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PNoteID {
            get {
                return _PNoteID;
            }
            set {
                ReportPropertyChanging("PNoteID");
                _PNoteID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PNoteID");
            }
        }
        private global::System.Nullable<global::System.Int32> _PNoteID;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PNoteSubID {
            get {
                return _PNoteSubID;
            }
            set {
                ReportPropertyChanging("PNoteSubID");
                _PNoteSubID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PNoteSubID");
            }
        }
        private global::System.Nullable<global::System.Int32> _PNoteSubID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// 0 - долна челюст				02
        /// 1 - горна челюст				03
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> Jaw {
            get {
                return _Jaw;
            }
            set {
                ReportPropertyChanging("Jaw");
                _Jaw = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Jaw");
            }
        }
        private global::System.Nullable<global::System.Int16> _Jaw;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// 0 - 20% за час работен и повишена квалификация то
        /// 1 - 50%
        /// 2 - 100% 					05
        /// по ценоразпис на данъчните е процент за добавена листина или та за работа в нощни часове. //
        /// За сега не се допуска наной-вероятно се сложи в ATakstIDIDAdd1 и ATakstIDIDAdd2
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> AdditionalCharge {
            get {
                return _AdditionalCharge;
            }
            set {
                ReportPropertyChanging("AdditionalCharge");
                _AdditionalCharge = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AdditionalCharge");
            }
        }
        private global::System.Nullable<global::System.Int16> _AdditionalCharge;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String TakstIDRef {
            get {
                return _TakstIDRef;
            }
            set {
                ReportPropertyChanging("TakstIDRef");
                _TakstIDRef = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TakstIDRef");
            }
        }
        private global::System.String _TakstIDRef;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> FkHon1 {
            get {
                return _FkHon1;
            }
            set {
                ReportPropertyChanging("FkHon1");
                _FkHon1 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FkHon1");
            }
        }
        private global::System.Nullable<global::System.Double> _FkHon1;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> OrgKode {
            get {
                return _OrgKode;
            }
            set {
                ReportPropertyChanging("OrgKode");
                _OrgKode = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OrgKode");
            }
        }
        private global::System.Nullable<global::System.Int16> _OrgKode;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> FkHonTime {
            get {
                return _FkHonTime;
            }
            set {
                ReportPropertyChanging("FkHonTime");
                _FkHonTime = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FkHonTime");
            }
        }
        private global::System.Nullable<global::System.Double> _FkHonTime;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> TSID {
            get {
                return _TSID;
            }
            set {
                ReportPropertyChanging("TSID");
                _TSID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TSID");
            }
        }
        private global::System.Nullable<global::System.Int32> _TSID;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> BehDato {
            get {
                return _BehDato;
            }
            set {
                ReportPropertyChanging("BehDato");
                _BehDato = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BehDato");
            }
        }
        private global::System.Nullable<global::System.DateTime> _BehDato;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 EcoExport_ID {
            get {
                return _EcoExport_ID;
            }
            set {
                ReportPropertyChanging("EcoExport_ID");
                _EcoExport_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EcoExport_ID");
            }
        }
        private global::System.Int32 _EcoExport_ID;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// за касови сметки
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> FaktKvittRecallIntervall {
            get {
                return _FaktKvittRecallIntervall;
            }
            set {
                ReportPropertyChanging("FaktKvittRecallIntervall");
                _FaktKvittRecallIntervall = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FaktKvittRecallIntervall");
            }
        }
        private global::System.Nullable<global::System.Int16> _FaktKvittRecallIntervall;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> EcoClosedToZero {
            get {
                return _EcoClosedToZero;
            }
            set {
                ReportPropertyChanging("EcoClosedToZero");
                _EcoClosedToZero = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EcoClosedToZero");
            }
        }
        private global::System.Nullable<global::System.Boolean> _EcoClosedToZero;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 InsuranceSystem {
            get {
                return _InsuranceSystem;
            }
            set {
                ReportPropertyChanging("InsuranceSystem");
                _InsuranceSystem = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("InsuranceSystem");
            }
        }
        private global::System.Int32 _InsuranceSystem;
        #endregion
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Double RefBel {
            get {
                return _RefBel;
            }
            set {
                ReportPropertyChanging("RefBel");
                _RefBel = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RefBel");
            }
        }
        private global::System.Double _RefBel;
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DiagnosisCode {
            get {
                return _DiagnosisCode;
            }
            set {
                ReportPropertyChanging("DiagnosisCode");
                _DiagnosisCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DiagnosisCode");
            }
        }
        private global::System.String _DiagnosisCode;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ToothPosition {
            get {
                return _ToothPosition;
            }
            set {
                ReportPropertyChanging("ToothPosition");
                _ToothPosition = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ToothPosition");
            }
        }
        private global::System.String _ToothPosition;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Double> TechnicanAmount {
            get {
                return _TechnicanAmount;
            }
            set {
                ReportPropertyChanging("TechnicanAmount");
                _TechnicanAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TechnicanAmount");
            }
        }
        private global::System.Nullable<global::System.Double> _TechnicanAmount;
        #endregion
        #region Primitive Properties
        /// <summary>
        /// Материал/и с които се прави. и заформявания маркировки
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String MaterialText {
            get {
                return _MaterialText;
            }
            set {
                ReportPropertyChanging("MaterialText");
                _MaterialText = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MaterialText");
            }
        }
        private global::System.String _MaterialText;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Boolean LockedByPatient {
            get {
                return _LockedByPatient;
            }
            set {
                ReportPropertyChanging("LockedByPatient");
                _LockedByPatient = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LockedByPatient");
            }
        }
        private global::System.Boolean _LockedByPatient;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> StudentActor_ID {
            get {
                return _StudentActor_ID;
            }
            set {
                ReportPropertyChanging("StudentActor_ID");
                _StudentActor_ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StudentActor_ID");
            }
        }
        private global::System.Nullable<global::System.Int32> _StudentActor_ID;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> StudentSignDate {
            get {
                return _StudentSignDate;
            }
            set {
                ReportPropertyChanging("StudentSignDate");
                _StudentSignDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StudentSignDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _StudentSignDate;
        #endregion
        #region Primitive Properties
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> TeacherApprovedDate {
            get {
                return _TeacherApprovedDate;
            }
            set {
                ReportPropertyChanging("TeacherApprovedDate");
                _TeacherApprovedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TeacherApprovedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _TeacherApprovedDate;
        #endregion
    }
    #endregion
}
