' Prints a referral or discharge summary stored in MessageCentral, plus one extra copy for each
' copy recipient named in the message. PrintHenvEpi resolves the message, reads its XML with both
' Chilkat and LINQ to XML, and looks up the main recipient and the copy recipients in the
' Enterprise and Customer tables. It then runs rpt_HenvEpi once for the main letter and once per
' copy recipient found. It appends all pages into one report and sends that report to print or
' preview. Every query runs on the connection given to the constructor, and text values are quoted
' through SqlText.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf

Imports System.Xml
Imports System.Xml.Linq

Imports OPUS.UI.General


Namespace OPUS.Helfo
Public Class HelfoReports
    ''' <summary>
    ''' Connection shared by every query in this class and passed on to each rpt_HenvEpi instance.
    ''' </summary>
    Private Con As ADODB.Connection

    Sub New(ByVal _adoCon As ADODB.Connection)
        Con = _adoCon
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a single-quoted SQL literal; for
    ''' example O'Brien becomes O''Brien.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

#Region "Print Henvisning/Epikrise"
    ''' <summary>
    ''' Accepts either a MessageGuid or a numeric Record_ID. If no matching row exists, it returns
    ''' without printing.
    ''' </summary>
    Public Sub PrintHenvEpi(ByVal _messageguid As String, Optional ByVal _preview As Boolean = False)
        Dim scanRpt As rpt_HenvEpi
        Dim scanMain As ActiveReport = Nothing
        Dim copyDest, copyDestAddresses As ArrayList
        Dim rs As ADODB.Recordset
        Dim vals As String()
        Dim addrs As String()
        Dim dest As String()
        Dim i As Integer

        Dim xml As Chilkat.Xml
        Dim serv As Chilkat.Xml

        ' A numeric argument is treated as a Record_ID and swapped for its MessageGuid. CInt
        ' throws OverflowException for numbers outside the Integer range.
        If IsNumeric(_messageguid) Then
            rs = New ADODB.Recordset
            rs.Open("Select MessageGuid From MessageCentral Where Record_ID=" & CInt(_messageguid), Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF Then
                rs.Close()
                Exit Sub
            End If
            _messageguid = rs.Fields("MessageGuid").Value
            rs.Close()
        End If

        rs = New ADODB.Recordset
        ' Everything below runs only when the message row exists. The recordset is closed at the
        ' end in either case.
        rs.Open("Select * From MessageCentral Where MessageGuid='" & SqlText(_messageguid) & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If Not rs.EOF Then
            copyDest = New ArrayList
            copyDestAddresses = New ArrayList
            xml = New Chilkat.Xml
            xml.LoadXml2(rs.Fields("xmlMessage").Value, True)

            ' If the message type matches neither branch below, serv keeps this empty instance and
            ' the CopyDest loop finds nothing.
            serv = New Chilkat.Xml

            Dim Msg As XDocument
            Dim Ns As XNamespace

            Msg = XDocument.Parse(xml.GetXml)
            Dim NsAttr As XAttribute = Msg.Root.Attribute(XName.Get("xmlns"))
            ' The root's default namespace is applied to every element lookup. Without it, a
            ' namespaced message would give Nothing from Element and fail on .Value.
            If Not IsNothing(NsAttr) Then Ns = Msg.Root.Attribute(XName.Get("xmlns")).Value Else Ns = XNamespace.None

            ' Type/@V selects the layout: "H" or "HENVISNING" means a ServReq referral, and "E"
            ' means a ServRprt report.
            Dim Ver As String = Msg.Element(Ns + "Message").Element(Ns + "Type").Attribute(XName.Get("V")).Value
            If Ver = "H" Or Ver = "HENVISNING" Then
                serv = xml.GetChildWithTag("ServReq")
            ElseIf Ver = "E" Then
                serv = xml.GetChildWithTag("ServRprt")
            End If

            If Not IsNothing(serv) Then
                For i = 0 To serv.NumChildren - 1
                    Dim el As Chilkat.Xml = serv.GetChild(i)
                    If Not IsNothing(el) Then
                        If el.Tag = "CopyDest" Then
                            ' FirstChild2 and NextSibling2 move el itself, so el ends on the
                            ' second child of CopyDest. For <CopyDest><X/><HCP>…</HCP></CopyDest>,
                            ' el becomes the HCP element. That element's Inst/Id and Inst/Name are
                            ' then read without any namespace.
                            If el.FirstChild2 Then
                                Dim vals1(1) As String
                                If el.NextSibling2 Then
                                    Msg = XDocument.Parse(el.GetXml)
                                    ' Each copyDest entry is {OrgNo, CompanyName}, in that order,
                                    ' as the lookups below expect.
                                    vals1(0) = Msg.Element(XName.Get("HCP")).Element(XName.Get("Inst")).Element(XName.Get("Id")).Value
                                    vals1(1) = Msg.Element(XName.Get("HCP")).Element(XName.Get("Inst")).Element(XName.Get("Name")).Value
                                    copyDest.Add(vals1)
                                End If
                            End If
                        End If
                    End If
                Next
            End If

            vals = Nothing
            ' Msg was replaced by CopyDest fragments in the loop, so the full message is parsed
            ' again before the recipient lookup.
            Msg = XDocument.Parse(xml.GetXml)
            Dim RecCustomer As New ADODB.Recordset
            If Not IsNothing(NsAttr) Then Ns = Msg.Root.Attribute(XName.Get("xmlns")).Value Else Ns = XNamespace.None
            ' The letter's main recipient is the Requester for "E" and the ServProvider for "H".
            ' It is matched on name and organisation number in Enterprise first, then in Customer.
            If Ver = "E" Then
                RecCustomer.Open("Select * From Enterprise Where CompanyName='" & SqlText(Msg.Element(Ns + "Message").Element(Ns + "ServRprt").Element(Ns + "Requester").Element(Ns + "HCP").Element(Ns + "Inst").Element(Ns + "Name").Value) & "' And OrgNo='" & SqlText(Msg.Element(Ns + "Message").Element(Ns + "ServRprt").Element(Ns + "Requester").Element(Ns + "HCP").Element(Ns + "Inst").Element(Ns + "Id").Value) & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                If RecCustomer.EOF Then
                    RecCustomer.Close()
                    RecCustomer.Open("Select * From Customer Where CompanyName='" & SqlText(Msg.Element(Ns + "Message").Element(Ns + "ServRprt").Element(Ns + "Requester").Element(Ns + "HCP").Element(Ns + "Inst").Element(Ns + "Name").Value) & "' And OrgNo='" & SqlText(Msg.Element(Ns + "Message").Element(Ns + "ServRprt").Element(Ns + "Requester").Element(Ns + "HCP").Element(Ns + "Inst").Element(Ns + "Id").Value) & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                End If
            ElseIf Ver = "H" Or Ver = "HENVISNING" Then
                RecCustomer.Open("Select * From Enterprise Where CompanyName='" & SqlText(Msg.Element(Ns + "Message").Element(Ns + "ServReq").Element(Ns + "ServProvider").Element(Ns + "HCP").Element(Ns + "Inst").Element(Ns + "Name").Value) & "' And OrgNo='" & SqlText(Msg.Element(Ns + "Message").Element(Ns + "ServReq").Element(Ns + "ServProvider").Element(Ns + "HCP").Element(Ns + "Inst").Element(Ns + "Id").Value) & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                If RecCustomer.EOF Then
                    RecCustomer.Close()
                    RecCustomer.Open("Select * From Customer Where CompanyName='" & SqlText(Msg.Element(Ns + "Message").Element(Ns + "ServReq").Element(Ns + "ServProvider").Element(Ns + "HCP").Element(Ns + "Inst").Element(Ns + "Name").Value) & "' And OrgNo='" & SqlText(Msg.Element(Ns + "Message").Element(Ns + "ServReq").Element(Ns + "ServProvider").Element(Ns + "HCP").Element(Ns + "Inst").Element(Ns + "Id").Value) & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                End If
            End If
            ' The State test covers message types that opened no recordset. When no recipient is
            ' found, vals stays Nothing.
            If RecCustomer.State = ADODB.ObjectStateEnum.adStateOpen AndAlso Not RecCustomer.EOF Then
                ReDim vals(3)
                vals(0) = BStr(RecCustomer.Fields("DisplayedName").Value)
                vals(1) = BStr(RecCustomer.Fields("Address1").Value)
                ' Address layout is name, street, "postcode city", phone line; for example, 0150
                ' and Drabevik give "0150 Drabevik".
                vals(2) = BStr(RecCustomer.Fields("PostalCode").Value & " " & RecCustomer.Fields("City").Value)

                If Not IsDBNull(RecCustomer.Fields("Home").Value) Then vals(3) = "Telefon: " & RecCustomer.Fields("Home").Value Else vals(3) = ""

                copyDestAddresses.Add(vals)
            End If

            If RecCustomer.State = ADODB.ObjectStateEnum.adStateOpen Then RecCustomer.Close()

            ' An empty list is turned into Nothing so the single-letter branch below is taken.
            If copyDest.Count = 0 Then copyDest = Nothing

            If Not IsNothing(copyDest) Then
                ' ReDim sizes by upper bound, so addrs gets Count+1 slots. The last slot, and any
                ' slot whose recipient is not in Customer, stays Nothing.
                ReDim addrs(copyDest.Count)
                For i = 0 To copyDest.Count - 1
                    dest = CType(copyDest(i), String())
                    RecCustomer = New ADODB.Recordset
                    ' Copy recipients are looked up only in Customer, not Enterprise.
                    RecCustomer.Open("Select * From Customer Where CompanyName='" & SqlText(dest(1)) & "' And OrgNo='" & SqlText(dest(0)) & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                    If Not RecCustomer.EOF Then
                        addrs(i) = BStr(RecCustomer.Fields("DisplayedName").Value)
                    End If
                    RecCustomer.Close()
                Next
                ' The first letter goes to the main recipient with flag False and carries the copy
                ' recipients' names.
                scanRpt = New rpt_HenvEpi(_messageguid, Con, False, vals, addrs)
                scanRpt.Run()
                ' Each later report's pages are appended after the pages already in scanMain, so
                ' the letters print in the order they were run.
                If IsNothing(scanMain) Then scanMain = scanRpt Else scanMain.Document.Pages.InsertRange(scanMain.Document.Pages.Count, scanRpt.Document.Pages)
                ReDim addrs(copyDest.Count)
                ' One extra report is run for each copy recipient found in Customer, with flag
                ' True and that recipient's address. Copy recipients not found there get no page.
                For i = 0 To copyDest.Count - 1
                    dest = CType(copyDest(i), String())
                    addrs(i) = dest(1)
                    RecCustomer = New ADODB.Recordset
                    RecCustomer.Open("Select * From Customer Where CompanyName='" & SqlText(dest(1)) & "' And OrgNo='" & SqlText(dest(0)) & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                    If Not RecCustomer.EOF Then
                        ReDim vals(3)
                        vals(0) = BStr(RecCustomer.Fields("DisplayedName").Value)
                        vals(1) = BStr(RecCustomer.Fields("Address1").Value)
                        vals(2) = BStr(RecCustomer.Fields("PostalCode").Value & " " & RecCustomer.Fields("City").Value)

                        If Not IsDBNull(RecCustomer.Fields("Home").Value) Then vals(3) = "Telefon: " & RecCustomer.Fields("Home").Value Else vals(3) = ""

                        scanRpt = New rpt_HenvEpi(_messageguid, Con, True, vals, Nothing)
                        scanRpt.Run()
                        If IsNothing(scanMain) Then scanMain = scanRpt Else scanMain.Document.Pages.InsertRange(scanMain.Document.Pages.Count, scanRpt.Document.Pages)
                    End If
                    RecCustomer.Close()
                Next

            Else
                ' With no copy recipients, only the main letter is produced. vals may be Nothing
                ' here.
                scanRpt = New rpt_HenvEpi(_messageguid, Con, False, vals, Nothing)
                scanRpt.Run()
                If IsNothing(scanMain) Then scanMain = scanRpt Else scanMain.Document.Pages.InsertRange(scanMain.Document.Pages.Count, scanRpt.Document.Pages)
            End If

            ' Both paths print the merged document with PrintType.HelfoKbKopi. The preview is tied
            ' to the active computer's ID.
            If _preview Then
                UI.General.PrintUI.PrintReportWithPreview(OPUS.[Global].OpusGlobal.Instance().ActiveComputer.ComputerID, scanMain, "", OPUS.UI.General.PrintType.HelfoKbKopi, False)
            Else
                UI.General.PrintUI.PrintReport(scanMain, OPUS.UI.General.PrintType.HelfoKbKopi)
            End If
        End If
        rs.Close()
    End Sub
#End Region
End Class
End Namespace
