' Builds a MsgHead XML message in a Chilkat.Xml tree, signs it, and hands the result out as text,
' a file or a stream. The field xmlMsgHeadHandler acts as a movable cursor. Add methods append
' children wherever it points, while the Target methods, AddMsgInfoTarget, AddDocumentTarget and
' AddRefDocTarget move it, and StepOut climbs one level. Coded elements come from lookup rows:
' item 0 is matched against the caller's code, and items 1 and 2 fill the DN and S attributes.
' Calls must follow the tree: AddMsgInfoTarget before any Target on MsgInfo children,
' AddDocumentTarget before any RefDoc work, and SignUsingSmartCard before SerializeMessage.
Imports Chilkat
Imports System.Xml
Imports System.Xml.Schema
Imports System.IO

Namespace OPUS.Helfo
''' <summary>
''' Each instance builds one message: the constructor fixes the root and the message id, and every
''' later call edits that same tree.
''' </summary>
Public Class MsgHeadHandler

    ''' <summary>
    ''' Cursor into the message tree. NewChild returns the new node, so "cursor =
    ''' cursor.NewChild(...)" steps down, while GetParent2 and GetRoot2 move this same object back
    ''' up. Most Add methods pair each step down with a step up, so the cursor ends where it began.
    ''' </summary>
    Private xmlMsgHeadHandler As Chilkat.Xml
    Private xmlMsgInfo As Chilkat.Xml
    Private xmlSender As Chilkat.Xml = Nothing
    Private xmlReceiver As Chilkat.Xml
    Private xmlDocumentNode As Chilkat.Xml
    Private xmlSigned As System.Security.Cryptography.Xml.SignedXml
    Private V As New Volven
    ''' <summary>
    ''' Scratch row shared by every lookup loop; after a loop it holds the last row read, which is
    ''' not necessarily a match.
    ''' </summary>
    Private tag() As String
    ''' <summary>
    ''' Value written into MsgInfo/MsgId; a fresh GUID for each instance unless MessageId is set.
    ''' </summary>
    Private _MsgId As String
    ''' <summary>
    ''' Set by SignUsingSmartCard and stays Nothing until then; SerializeMessage reads its OuterXml.
    ''' </summary>
    Private _MsgHeadHandlerSigned As XmlDocument
    ''' <summary>
    ''' Signed text exactly as produced by SignUsingSmartCard, captured before any declaration is
    ''' prepended.
    ''' </summary>
    Private _MsgHeadHandlerSignedXml As String
    Private xmlEncoding As String = "UTF-8"
    ''' <summary>
    ''' XML declaration built from xmlEncoding, with Chr(34) supplying the double quotes. The
    ''' signing methods prepend it when a case-insensitive search does not find it in the text.
    ''' </summary>
    Private xmlHeader As String = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & xmlEncoding & Chr(34) & "?>"


    ''' <summary>
    ''' Creates the root MsgHead with its namespace and schema attributes and leaves the cursor on
    ''' it. The GUID is taken now so that AddMsgInfoTarget can copy it later.
    ''' </summary>
    Public Sub New()
        _MsgId = CreateGuid()
        xmlMsgHeadHandler = New Chilkat.Xml
        With xmlMsgHeadHandler
            .Tag = "MsgHead"
            .AddAttribute("xsi:schemaLocation", "http://www.kith.no/xmlstds/msghead/2006-05-24 MsgHead-v1_2.xsd")
            .AddAttribute("xmlns", "http://www.kith.no/xmlstds/msghead/2006-05-24")
            .AddAttribute("xmlns:ds", "http://www.w3.org/2000/09/xmldsig#")
            .AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
            .Encoding = xmlEncoding

        End With
    End Sub
    ''' <summary>
    ''' Changing the id affects only MsgId elements written afterwards, because AddMsgInfoTarget
    ''' copies the value at call time.
    ''' </summary>
    Public Property MessageId() As String
        Get
            Return _MsgId
        End Get
        Set(ByVal Value As String)
            _MsgId = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a document here also changes what SerializeMessage returns, since that method
    ''' reads this same field.
    ''' </summary>
    Property SignedXmlDoc() As XmlDocument
        Get
            Return _MsgHeadHandlerSigned
        End Get
        Set(ByVal Value As XmlDocument)
            _MsgHeadHandlerSigned = Value

        End Set
    End Property
    Property SignedXml() As String
        Get
            Return _MsgHeadHandlerSignedXml
        End Get
        Set(ByVal Value As String)
            _MsgHeadHandlerSignedXml = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the XML of the subtree under the cursor, not necessarily the whole message. Call it
    ''' after a step that leaves the cursor on the root, such as AddMsgInfoTarget, SaveXml or
    ''' SignUsingSmartCard.
    ''' </summary>
    Public Function getXmlString() As String
        If Not IsNothing(xmlMsgHeadHandler) Then
            Return xmlMsgHeadHandler.GetXml.ToString
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' DenneMessageHandlerObjektet sender en streng av XML-dokumentet (MsgHead og underliggende karesponser/sykmeldinger) til klient eller backend-prosess for videre signering
    ''' </summary>
    Public Function SerializeMessage() As MemoryStream
        ' Both branches return the UTF-8 bytes of the signed document's OuterXml. The first branch
        ' also round-trips the unsigned tree through XmlDocument and reloads it, which puts the
        ' cursor on the root. SignUsingSmartCard or SignedXmlDoc must have supplied a document
        ' first, because OuterXml is read from it.
        If _MsgHeadHandlerSigned.OuterXml = "" Then
            Dim doc As New XmlDocument
            doc.LoadXml(xmlMsgHeadHandler.GetXml)
            Dim messageXml As String = doc.OuterXml
            xmlMsgHeadHandler.Content = messageXml
            xmlMsgHeadHandler.LoadXml(messageXml)
            xmlMsgHeadHandler.Encoding = xmlEncoding
            Return New MemoryStream(Text.Encoding.UTF8.GetBytes(_MsgHeadHandlerSigned.OuterXml))
        Else
            Return New MemoryStream(Text.Encoding.UTF8.GetBytes(_MsgHeadHandlerSigned.OuterXml))
        End If

    End Function

    ''' <summary>
    ''' Adds a ComMethod element under the cursor for the first row whose key equals the uppercased
    ''' method code. An unknown code adds nothing, and the cursor returns to its start.
    ''' </summary>
    Public Sub AddComMethod(ByVal _method As String)

        For i = 0 To V.KommunikasjonsmetodeList.Count - 1
            tag = CType(V.KommunikasjonsmetodeList(i), String())
            If _method.ToUpper = tag(0) Then
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("ComMethod", "")
                xmlMsgHeadHandler.AddAttribute("V", tag(0))
                xmlMsgHeadHandler.AddAttribute("DN", tag(1))
                xmlMsgHeadHandler.GetParent2()
                Exit For
            End If
        Next

    End Sub


    ''' <summary>
    ''' Writes name, birth date, sex and nationality children under the cursor, normally the Patient
    ''' node reached through TargetPatient. Only Nothing skips a field; an empty string still
    ''' produces an empty element. Unlike the other lookups, the sex and nationality codes are
    ''' compared without uppercasing.
    ''' </summary>
    Public Sub AddPatientTarget(ByVal familyname As String, ByVal middlename As String, ByVal givenname As String, ByVal dateofbirth As String, ByVal sex As String, ByVal nationality As String)
        If Not IsNothing(familyname) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("FamilyName", familyname)
            xmlMsgHeadHandler.GetParent2()
        End If
        If Not IsNothing(middlename) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("MiddleName", middlename)
            xmlMsgHeadHandler.GetParent2()
        End If
        If Not IsNothing(givenname) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("GivenName", givenname)
            xmlMsgHeadHandler.GetParent2()
        End If
        If Not IsNothing(dateofbirth) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("DateOfBirth", dateofbirth)
            xmlMsgHeadHandler.GetParent2()
        End If
        If Not IsNothing(sex) Then
            For i = 0 To V.SexList.Count - 1
                tag = CType(V.SexList(i), String())
                If sex = tag(0) Then
                    xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Sex", "")
                    xmlMsgHeadHandler.AddAttribute("V", tag(0))
                    xmlMsgHeadHandler.AddAttribute("DN", tag(1))
                    Exit For
                End If
            Next
            ' Returns from the Sex element created in the loop to the patient node.
            xmlMsgHeadHandler.GetParent2()

        End If
        If Not IsNothing(nationality) Then
            For i = 0 To V.NasjonList.Count - 1
                tag = CType(V.NasjonList(i), String())
                If nationality = tag(0) Then
                    xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Nationality", "")
                    xmlMsgHeadHandler.AddAttribute("V", tag(0))
                    xmlMsgHeadHandler.AddAttribute("DN", tag(1))
                    Exit For
                End If
            Next
            xmlMsgHeadHandler.GetParent2()

        End If


    End Sub

    ''' <summary>
    ''' Opens an Organisation element under the cursor, adds its name and a TypeOrganisation code,
    ''' and leaves the cursor on Organisation. Following AddOrgIdent, AddAddress or
    ''' AddHealthcareProfessional calls therefore nest inside it, and the caller leaves with
    ''' StepOut.
    ''' </summary>
    Public Sub AddOrganisationTarget(ByVal organisationName As String, ByVal organisationType As String)

        xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Organisation", "")
        xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("OrganisationName", organisationName)
        xmlMsgHeadHandler.GetParent2()
        ' Code 999 gets a reduced form: V comes from row item 1, and no S or DN is written. Every
        ' other code writes V, S and DN from items 0, 2 and 1. A code with no matching row writes
        ' no TypeOrganisation.
        If organisationType = "999" Then
            For i = 0 To V.HelsevirksomhetList.Count - 1
                tag = CType(V.HelsevirksomhetList(i), String())
                If organisationType = tag(0) Then
                    xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TypeOrganisation", "")
                    xmlMsgHeadHandler.AddAttribute("V", tag(1))
                    xmlMsgHeadHandler.GetParent2()
                    Exit For
                End If
            Next
        Else
            For i = 0 To V.HelsevirksomhetList.Count - 1
                tag = CType(V.HelsevirksomhetList(i), String())
                If organisationType = tag(0) Then
                    xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TypeOrganisation", "")
                    xmlMsgHeadHandler.AddAttribute("V", tag(0))
                    xmlMsgHeadHandler.AddAttribute("S", tag(2))
                    xmlMsgHeadHandler.AddAttribute("DN", tag(1))
                    xmlMsgHeadHandler.GetParent2()
                    Exit For


                End If


            Next
        End If



    End Sub

    ''' <summary>
    ''' Adds an Ident holding Id and TypeId under the cursor. The two GetParent2 calls climb from
    ''' TypeId to Ident and then back to the starting node. When no row matches, no Ident is
    ''' written, so the id is not recorded.
    ''' </summary>
    Public Sub AddOrgIdent(ByVal id As String, ByVal typeId As String)

        For i = 0 To V.EnhetsList.Count - 1
            tag = CType(V.EnhetsList(i), String())
            ' Only the input is uppercased, so a row key containing lower-case letters can never
            ' match.
            If typeId.ToUpper = tag(0) Then
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Ident", "")
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Id", id)
                xmlMsgHeadHandler.GetParent2()

                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TypeId", "")
                xmlMsgHeadHandler.AddAttribute("V", tag(0))
                xmlMsgHeadHandler.AddAttribute("S", tag(2))
                xmlMsgHeadHandler.AddAttribute("DN", tag(1))
                xmlMsgHeadHandler.GetParent2()
                xmlMsgHeadHandler.GetParent2()

                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same Ident layout as AddOrgIdent, but looked up in the person list.
    ''' AddHealthcareProfessional sends each of its idents through here.
    ''' </summary>
    Public Sub AddPersonIdent(ByVal id As String, ByVal typeId As String)

        For i = 0 To V.PersonList.Count - 1
            tag = CType(V.PersonList(i), String())
            If typeId.ToUpper = tag(0) Then
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Ident", "")
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Id", id)
                xmlMsgHeadHandler.GetParent2()

                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TypeId", "")
                xmlMsgHeadHandler.AddAttribute("V", tag(0))
                xmlMsgHeadHandler.AddAttribute("S", tag(2))
                xmlMsgHeadHandler.AddAttribute("DN", tag(1))
                xmlMsgHeadHandler.GetParent2()
                xmlMsgHeadHandler.GetParent2()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes an Address with its Type and any non-empty StreetAdr, PostalCode and City under the
    ''' cursor, then returns the cursor to its start. Nothing is written when no row key equals the
    ''' uppercased type.
    ''' </summary>
    Public Sub AddAddress(ByVal typeId As String, ByVal streetAdr As String, ByVal postalCode As String, ByVal city As String, ByVal postBox As String, Optional ByVal country As String = Nothing, Optional ByVal country2 As String = Nothing)

        For i = 0 To V.AdresseList.Count - 1
            tag = CType(V.AdresseList(i), String())
            If typeId.ToUpper = tag(0) Then
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Address", "")
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Type", "")
                xmlMsgHeadHandler.AddAttribute("V", tag(0))
                xmlMsgHeadHandler.AddAttribute("DN", tag(1))

                xmlMsgHeadHandler.GetParent2()
                ' Both Nothing and an empty string are skipped here, unlike AddPatientTarget,
                ' which skips only Nothing.
                If Not IsNothing(streetAdr) AndAlso streetAdr <> "" Then
                    xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("StreetAdr", streetAdr)
                    xmlMsgHeadHandler.GetParent2()
                End If

                If Not IsNothing(postalCode) AndAlso postalCode <> "" Then
                    xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("PostalCode", postalCode)
                    xmlMsgHeadHandler.GetParent2()
                End If
                If Not IsNothing(city) AndAlso city <> "" Then
                    xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("City", city)
                    xmlMsgHeadHandler.GetParent2()
                End If
                xmlMsgHeadHandler.GetParent2()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds a TeleCom with its TypeTelecom and, when given, a TeleAddress. For example, prefix "x"
    ''' and address "123" give V="x:123", while an empty prefix gives V="123".
    ''' </summary>
    Public Sub AddTeleCom(ByVal typeTelecom As String, ByVal teleAddress As String, ByVal urlPrefix As String)
        Dim prefix As String


        ' There is no Exit For, so every row whose key matches adds its own TeleCom element.
        For i = 0 To V.TelekommunikasjonList.Count - 1
            tag = CType(V.TelekommunikasjonList(i), String())
            If typeTelecom.ToUpper = tag(0) Then
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TeleCom", "")
                xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TypeTelecom", "")
                xmlMsgHeadHandler.AddAttribute("V", tag(0))
                xmlMsgHeadHandler.AddAttribute("DN", tag(1))

                xmlMsgHeadHandler.GetParent2()
                If Not IsNothing(teleAddress) AndAlso teleAddress <> "" Then
                    If Not IsNothing(urlPrefix) AndAlso urlPrefix <> "" Then
                        prefix = urlPrefix & ":"
                    Else
                        prefix = ""
                    End If
                    xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TeleAddress", "")
                    xmlMsgHeadHandler.AddAttribute("V", prefix & teleAddress)

                    xmlMsgHeadHandler.GetParent2()
                    ' This second step leaves TeleCom. It is skipped when no address is given, so
                    ' in that case the cursor stays on the new TeleCom element.
                    xmlMsgHeadHandler.GetParent2()
                End If

            End If


        Next

    End Sub

    ''' <summary>
    ''' Variant without a type code: writes TeleCom containing only TeleAddress, and writes nothing
    ''' when the address is Nothing or empty. The cursor ends where it began.
    ''' </summary>
    Public Sub AddTeleCom_SYKMELD(ByVal typeTelecom As String, ByVal teleAddress As String, ByVal urlPrefix As String)
        Dim prefix As String

        If Not IsNothing(teleAddress) AndAlso teleAddress <> "" Then
            If Not IsNothing(urlPrefix) AndAlso urlPrefix <> "" Then
                prefix = urlPrefix & ":"
            Else
                prefix = ""
            End If
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TeleCom", "")

            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TeleAddress", "")
            xmlMsgHeadHandler.AddAttribute("V", prefix & teleAddress)
            xmlMsgHeadHandler.GetParent2()
            xmlMsgHeadHandler.GetParent2()
        End If

    End Sub

    ''' <summary>
    ''' Grafts a prepared Chilkat tree under the cursor; Nothing is ignored.
    ''' </summary>
    Public Sub AddContent(ByVal _xml As Chilkat.Xml)

        If Not IsNothing(_xml) Then
            xmlMsgHeadHandler.AddChildTree(_xml)
        End If
    End Sub

    ''' <summary>
    ''' Opens HealthcareProfessional under the cursor and leaves the cursor on it, so the caller
    ''' must call StepOut afterwards. Any non-Nothing typeId writes the same fixed TL code; the
    ''' value itself is not looked up. Each idents entry is a String() with the id at index 0 and
    ''' the type code at index 1. Each is passed to AddPersonIdent, so the Idents nest inside this
    ''' element.
    ''' </summary>
    Public Sub AddHealthcareProfessional(ByVal typeId As String, ByVal familyname As String, ByVal givenname As String, ByVal idents As ArrayList)


        xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("HealthcareProfessional", "")

        If Not IsNothing(typeId) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("TypeHealthcareProfessional", "")
            xmlMsgHeadHandler.AddAttribute("V", "TL")
            xmlMsgHeadHandler.AddAttribute("DN", "Tannlege")
            xmlMsgHeadHandler.GetParent2()
        End If
        If Not IsNothing(familyname) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("FamilyName", familyname)
            xmlMsgHeadHandler.GetParent2()
        End If
        If Not IsNothing(givenname) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("GivenName", givenname)
            xmlMsgHeadHandler.GetParent2()
        End If
        If Not IsNothing(idents) Then
            Dim idList() As String
            For j = 0 To idents.Count - 1
                idList = CType(idents(j), String())
                AddPersonIdent(idList(0), idList(1))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Ensures MsgInfo has a Sender and the root-level Organisation has a HealthcareProfessional,
    ''' creating either if missing. MsgInfo and a root-level Organisation must already exist,
    ''' because the GetChildWithTag results are used without checks. Unlike the other Target
    ''' methods, it leaves the cursor on the root.
    ''' </summary>
    Public Sub TargetHealthcareProfessional()

        xmlMsgHeadHandler.GetRoot2()


        If IsNothing(xmlMsgHeadHandler.GetChildWithTag("MsgInfo").GetChildWithTag("Sender")) Then
            xmlMsgHeadHandler.GetRoot2()
            xmlMsgHeadHandler.GetChildWithTag("MsgInfo").NewChild("Sender", "")

        End If

        xmlMsgHeadHandler.GetRoot2()


        If IsNothing(xmlMsgHeadHandler.GetChildWithTag("Organisation").GetChildWithTag("HealthcareProfessional")) Then
            xmlMsgHeadHandler.GetRoot2()
            xmlMsgHeadHandler.GetChildWithTag("Organisation").NewChild("HealthcareProfessional", "")

        End If

    End Sub
    ''' <summary>
    ''' Finds or creates MsgInfo/Sender and moves the cursor onto it. AddMsgInfoTarget must have run
    ''' first, since MsgInfo is read without a null check.
    ''' </summary>
    Public Sub TargetSender()


        xmlMsgHeadHandler.GetRoot2()
        Dim tmpXml As Chilkat.Xml
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")

        tmpXml = tmpXml.GetChildWithTag("Sender")
        If IsNothing(tmpXml) Then
            xmlMsgHeadHandler.GetRoot2()
            tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")
            tmpXml = tmpXml.NewChild("Sender", "")

        End If
        ' Sender is fetched again after the optional creation, so the cursor receives the node in
        ' both cases.
        xmlMsgHeadHandler.GetRoot2()
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")
        xmlMsgHeadHandler = tmpXml.GetChildWithTag("Sender")


    End Sub
    ''' <summary>
    ''' Same find-or-create pattern as TargetSender, applied to Receiver.
    ''' </summary>
    Public Sub TargetReceiver()

        xmlMsgHeadHandler.GetRoot2()
        Dim tmpXml As Chilkat.Xml
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")

        tmpXml = tmpXml.GetChildWithTag("Receiver")
        If IsNothing(tmpXml) Then
            xmlMsgHeadHandler.GetRoot2()
            tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")
            tmpXml = tmpXml.NewChild("Receiver", "")

        End If
        xmlMsgHeadHandler.GetRoot2()
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")
        xmlMsgHeadHandler = tmpXml.GetChildWithTag("Receiver")
    End Sub
    ''' <summary>
    ''' Same find-or-create pattern, applied to Patient; afterwards AddPatientTarget and
    ''' AddPersonIdent write into that node.
    ''' </summary>
    Public Sub TargetPatient()

        xmlMsgHeadHandler.GetRoot2()
        Dim tmpXml As Chilkat.Xml
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")

        tmpXml = tmpXml.GetChildWithTag("Patient")
        If IsNothing(tmpXml) Then
            xmlMsgHeadHandler.GetRoot2()
            tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")
            tmpXml = tmpXml.NewChild("Patient", "")

        End If
        xmlMsgHeadHandler.GetRoot2()
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")
        xmlMsgHeadHandler = tmpXml.GetChildWithTag("Patient")
    End Sub
    ''' <summary>
    ''' Finds or creates Document/RefDoc and moves the cursor there. AddDocumentTarget must already
    ''' have created Document.
    ''' </summary>
    Public Sub TargetContent()

        xmlMsgHeadHandler.GetRoot2()
        Dim tmpXml As Chilkat.Xml
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("Document")
        tmpXml = tmpXml.GetChildWithTag("RefDoc")
        If IsNothing(tmpXml) Then
            xmlMsgHeadHandler.GetRoot2()
            tmpXml = xmlMsgHeadHandler.GetChildWithTag("Document")
            tmpXml = tmpXml.NewChild("RefDoc", "")
        End If
        xmlMsgHeadHandler.GetRoot2()
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("Document")
        xmlMsgHeadHandler = tmpXml.GetChildWithTag("RefDoc")
    End Sub
    ''' <summary>
    ''' Climbs one level; used to leave elements such as Organisation or HealthcareProfessional that
    ''' their Add methods keep open.
    ''' </summary>
    Public Sub StepOut()
        xmlMsgHeadHandler.GetParent2()
    End Sub
    ''' <summary>
    ''' Moves to the root first so the whole message is saved, and leaves the cursor there.
    ''' </summary>
    Public Sub SaveXml(ByVal _file As String)
        xmlMsgHeadHandler.GetRoot2()
        xmlMsgHeadHandler.SaveXml(_file)
    End Sub


    ''' <summary>
    ''' Creates MsgInfo and fills its children in a fixed order through a separate cursor, tmpXml. A
    ''' coded field is written only when a row key equals the uppercased input, so an unknown code
    ''' omits that element. At the end the main cursor is replaced by tmpXml moved to the root.
    ''' </summary>
    Public Sub AddMsgInfoTarget(ByVal type As String, ByVal processingStatus As String, ByVal reqPriority As String, ByVal ack As String, ByVal refToParent As String, ByVal refToConversation As String)
        Dim tmpXml As Chilkat.Xml

        xmlMsgHeadHandler.GetRoot2()
        ' The root is itself MsgHead, so a MsgHead child is normally absent. Either branch adds
        ' MsgInfo directly under the root and then takes the first MsgInfo child.
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgHead")

        If IsNothing(tmpXml) Then
            xmlMsgHeadHandler.GetRoot2()
            xmlMsgHeadHandler.NewChild("MsgInfo", "")
            xmlMsgHeadHandler.GetRoot2()

            tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")


        Else
            xmlMsgHeadHandler.NewChild("MsgInfo", "")
            xmlMsgHeadHandler.GetRoot2()

            tmpXml = xmlMsgHeadHandler.GetChildWithTag("MsgInfo")

        End If
        For i = 0 To V.GlobalList.Count - 1

            tag = CType(V.GlobalList(i), String())
            If type.ToUpper = tag(0) Then
                tmpXml = tmpXml.NewChild("Type", "")
                tmpXml.AddAttribute("V", tag(0))
                tmpXml.AddAttribute("DN", tag(1))

                tmpXml.GetParent2()
                Exit For
            End If
        Next

        tmpXml = tmpXml.NewChild("MIGversion", "v1.2 2006-05-24")

        tmpXml.GetParent2()
        ' GenDate uses local time with no offset. In a .NET custom format, T is literal text and
        ' each colon is the current culture's time separator.
        tmpXml = tmpXml.NewChild("GenDate", Format(Now, "yyyy-MM-ddTHH:mm:ss"))
        tmpXml.GetParent2()

        ' Copies _MsgId at this moment, so later MessageId changes do not reach this element.
        tmpXml = tmpXml.NewChild("MsgId", _MsgId)

        tmpXml.GetParent2()

        For i = 0 To V.ProcessingStatusList.Count - 1
            tag = CType(V.ProcessingStatusList(i), String())
            If processingStatus.ToUpper = tag(0) Then
                tmpXml = tmpXml.NewChild("ProcessingStatus", "")
                tmpXml.AddAttribute("V", tag(0))
                tmpXml.AddAttribute("DN", tag(1))
                tmpXml.GetParent2()
                Exit For
            End If
        Next

        For i = 0 To V.SvarprioritetList.Count - 1
            tag = CType(V.SvarprioritetList(i), String())
            If reqPriority.ToUpper = tag(0) Then
                tmpXml = tmpXml.NewChild("RequestedPriority", "")
                tmpXml.AddAttribute("V", tag(0))
                tmpXml.AddAttribute("DN", tag(1))

                tmpXml.GetParent2()

                Exit For
            End If
        Next

        For i = 0 To V.MeldingsbekreftelseList.Count - 1
            tag = CType(V.MeldingsbekreftelseList(i), String())
            If ack.ToUpper = tag(0) Then
                tmpXml = tmpXml.NewChild("Ack", "")
                tmpXml.AddAttribute("V", tag(0))
                tmpXml.AddAttribute("DN", tag(1))

                tmpXml.GetParent2()

                Exit For
            End If
        Next


        ' ConversationRef is written whatever the two references contain. After RefToConversation,
        ' tmpXml rests on ConversationRef until GetRoot2.
        tmpXml = tmpXml.NewChild("ConversationRef", "")
        tmpXml = tmpXml.NewChild("RefToParent", refToParent)
        tmpXml.GetParent2()
        tmpXml = tmpXml.NewChild("RefToConversation", refToConversation)
        tmpXml.GetParent2()

        tmpXml.GetRoot2()
        xmlMsgHeadHandler = tmpXml

    End Sub

    ''' <summary>
    ''' Adds a Document element under the root and leaves the cursor on it. FromDate and ToDate are
    ''' written when they have values, each as a V attribute in the EDIDatoTid format.
    ''' </summary>
    Public Sub AddDocumentTarget(ByVal contentType As String, ByVal contentDescription As String, ByVal contentCategory As String, _
                               ByVal consent As String, ByVal annotation As String, ByVal fromDate As Nullable(Of Date), ByVal toDate As Nullable(Of Date), ByVal iodRef As String, ByVal enquiryRefId As String)



        xmlMsgHeadHandler.GetRoot2()
        xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Document", "")


        ' IsNothing on an empty Nullable(Of Date) is True because the value boxes to Nothing, so a
        ' missing date is skipped.
        If Not IsNothing(fromDate) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("FromDate", "")
            xmlMsgHeadHandler.AddAttribute("V", EDIDatoTid(fromDate.Value))
            xmlMsgHeadHandler.GetParent2()
        End If
        If Not IsNothing(toDate) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("ToDate", "")
            xmlMsgHeadHandler.AddAttribute("V", EDIDatoTid(toDate.Value))
            xmlMsgHeadHandler.GetParent2()
        End If


    End Sub

    ''' <summary>
    ''' Finds or creates Document/RefDoc (Document must exist) and moves the cursor there. It then
    ''' adds IssueDate, a fixed XML MsgType, Id, and a Content element holding xmlContent if one is
    ''' given. AddBehandlerKrav can later add more under the first Content.
    ''' </summary>
    Public Sub AddRefDocTarget(ByVal issueDate As Nullable(Of Date), ByVal msgType As String, ByVal documentId As String, ByVal mimeType As String, _
                              ByVal description As String, ByVal compression As String, ByVal fileReference As String, Optional ByVal xmlContent As Chilkat.Xml = Nothing)

        xmlMsgHeadHandler.GetRoot2()
        Dim tmpXml As Chilkat.Xml
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("Document")
        tmpXml = tmpXml.GetChildWithTag("RefDoc")
        If IsNothing(tmpXml) Then
            xmlMsgHeadHandler.GetRoot2()
            tmpXml = xmlMsgHeadHandler.GetChildWithTag("Document")
            tmpXml = tmpXml.NewChild("RefDoc", "")
        End If
        xmlMsgHeadHandler.GetRoot2()
        tmpXml = xmlMsgHeadHandler.GetChildWithTag("Document")
        xmlMsgHeadHandler = tmpXml.GetChildWithTag("RefDoc")

        If Not IsNothing(issueDate) Then
            xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("IssueDate", "")
            xmlMsgHeadHandler.AddAttribute("V", EDIDatoTid(issueDate.Value))
            xmlMsgHeadHandler.GetParent2()
        End If

        xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("MsgType", "")
        xmlMsgHeadHandler.AddAttribute("V", "XML")
        xmlMsgHeadHandler.AddAttribute("DN", "XML-instans")
        xmlMsgHeadHandler.GetParent2()
        xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Id", documentId)
        xmlMsgHeadHandler.GetParent2()

        xmlMsgHeadHandler = xmlMsgHeadHandler.NewChild("Content", "")
        If Not IsNothing(xmlContent) Then
            xmlMsgHeadHandler.AddChildTree(xmlContent)
        End If


        ' Leaves Content, so the cursor rests on RefDoc.
        xmlMsgHeadHandler.GetParent2()


    End Sub

    ''' <summary>
    ''' Appends xml under the first Document/RefDoc/Content. If any of the three is missing, nothing
    ''' is added. The cursor is left on the root.
    ''' </summary>
    Public Sub AddBehandlerKrav(ByVal xml As Chilkat.Xml)
        xmlMsgHeadHandler.GetRoot2()
        Dim tmpXml As Chilkat.Xml

        tmpXml = xmlMsgHeadHandler.GetChildWithTag("Document")
        If Not IsNothing(tmpXml) Then

            tmpXml = tmpXml.GetChildWithTag("RefDoc")

            If Not IsNothing(tmpXml) Then
                Dim tmpXmlContent As Chilkat.Xml
                tmpXmlContent = tmpXml.GetChildWithTag("Content")
                If Not IsNothing(tmpXmlContent) Then
                    tmpXmlContent.AddChildTree(xml)
                End If
            End If
        End If

    End Sub

   
    ''' <summary>
    ''' Signs through the helper's SignBuypass and replaces the builder tree with the signed text,
    ''' adding the declaration if absent. It does not set SignedXmlDoc or SignedXml, so
    ''' SerializeMessage does not see this result.
    ''' </summary>
    Public Sub XX_SignUsingSmartCard()

        Dim doc As XmlDocument
        doc = New XmlDocument
        doc.LoadXml(xmlMsgHeadHandler.GetXml)
        Dim sc As New BuyPass
        Dim messageXml As String = sc.SignBuypass(doc).OuterXml
        If InStr(messageXml, xmlHeader, CompareMethod.Text) = 0 Then
            messageXml = xmlHeader & messageXml
        End If
        xmlMsgHeadHandler.Content = messageXml
        xmlMsgHeadHandler.LoadXml(messageXml)

    End Sub

    ''' <summary>
    ''' Signs the message and keeps three copies in step: SignedXmlDoc, SignedXml and the builder
    ''' tree. The tree is reloaded from the signed text, so later SaveXml or getXmlString calls
    ''' output the signed message. The cursor ends on the root of the reloaded tree.
    ''' </summary>
    Public Sub SignUsingSmartCard()

        Dim doc As XmlDocument
        doc = New XmlDocument
        doc.PreserveWhitespace = False
        ' Takes the cursor's XML from the first "<MsgHead" to the end, dropping anything before
        ' it, such as a declaration; passing the full length as the count simply runs to the end.
        ' The text must contain "<MsgHead", and the cursor must be on the root for the whole
        ' message to be included.
        Dim messageXml As String = (Mid(xmlMsgHeadHandler.GetXml().ToString(), InStr(xmlMsgHeadHandler.GetXml().ToString(), "<MsgHead".ToString(), CompareMethod.Binary), Len(xmlMsgHeadHandler.GetXml().ToString())))
        ' Restores the declaration in the configured encoding before parsing.
        If InStr(messageXml, xmlHeader, CompareMethod.Text) = 0 Then
            messageXml = xmlHeader & messageXml
        End If
        doc.LoadXml(messageXml)
        Dim sc As New BuyPass
        _MsgHeadHandlerSigned = New XmlDocument
        _MsgHeadHandlerSigned.PreserveWhitespace = False
        ' SignDocument returns text; parsing it again gives the XmlDocument exposed through
        ' SignedXmlDoc.
        _MsgHeadHandlerSigned.LoadXml(sc.SignDocument(doc))
        messageXml = _MsgHeadHandlerSigned.OuterXml
        ' SignedXml is captured before the declaration check below, so it can differ from the
        ' builder's text by that declaration.
        _MsgHeadHandlerSignedXml = messageXml
        If InStr(messageXml, xmlHeader, CompareMethod.Text) = 0 Then
            messageXml = xmlHeader & messageXml
        End If
        xmlMsgHeadHandler.Content = messageXml
        xmlMsgHeadHandler.LoadXml(messageXml)

    End Sub

    ''' <summary>
    ''' Formats a date as a four-digit year, two-digit month and two-digit day joined by hyphens. A
    ''' Date argument always passes IsDate, so the result is always the formatted text.
    ''' </summary>
    Public Function EDIDato(ByVal Dato As Date) As String

        EDIDato = ""
        If IsDate(Dato) Then
            EDIDato = Format(Dato, "yyyy-MM-dd")
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Same as EDIDato, plus a literal T and 24-hour time to the second. Used for the FromDate,
    ''' ToDate and IssueDate attributes.
    ''' </summary>
    Public Function EDIDatoTid(ByVal Dato As Date) As String

        EDIDatoTid = ""
        If IsDate(Dato) Then
            EDIDatoTid = Format(Dato, "yyyy-MM-ddTHH:mm:ss")
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns a new random GUID in its default 36-character hyphenated form.
    ''' </summary>
    Private Function CreateGuid() As String
        Return Guid.NewGuid.ToString
    End Function

End Class
End Namespace
