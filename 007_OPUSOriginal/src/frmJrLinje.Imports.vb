Imports OPUS.Original.ModuleScope
Imports OPUS.UI.Dental
Imports OPUS.Global
Imports OPUS.Journal
Imports OPUS.Journal.JournalScope
Imports OPUS.Util.Extensions
Imports OPUS.Treatment.TreatmentScope
Imports System.Web.Script.Serialization
Imports System.IO
Imports OPUS.Journal.Extensions
Imports OPUS.UI.Dental.PasientReg.modPasientReg
Imports OPUS.Original.ModuleScope.CustomingModule
Imports OPUS.ODM
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Utilities.Mappers
Imports OPUS.BusinessLogic.Helper
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic
Imports OPUS.UI.Dental.Services
Imports OPUS.Global.OpusGlobal
Imports OPUS.BusinessLogic.Entities.Sv3
Imports OPUS.UI.General
Imports OPUS.Main
Imports Infragistics.Win
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase


End Class
