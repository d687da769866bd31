Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml

Imports System.Xml.Serialization
Imports OPUS.Fakturabasen
Imports Rallavik.BusinessLogic.Helpers
Imports Rallavik.BusinessLogic.Entities
Imports Rallavik.BusinessLogic.DA.ADO


Namespace GalbemexLink
Partial Public Class cls_HELFO

    Private Const file_behandlerkrav As String = "Behandlerkrav-2007-09-20-eksempel-fysio.xml"
    Private Const file_behandlerkravoutput As String = "BehandlerKrav__msghead_create_output.xml"


    Dim pubCID As Long
    Dim pubWID As Long
    Dim Con As ADODB.Connection

    Dim KravType As String
    Dim BID As Long
    Dim PID As Long
    Dim RID As Long
    Dim RefGuid As String

    Dim rsFakt As ADODB.Recordset     ' P201
    Dim rsTVRID As ADODB.Recordset     ' P301

    Dim SumKrav As Double
    Dim FraDato As DateTime
    Dim TilDato As DateTime

    Private _opusSettings As OPUS.Global.OpusSetting
    Private _galbemexSettings As OPUS.General.GroupSetting


End Class
End Namespace
