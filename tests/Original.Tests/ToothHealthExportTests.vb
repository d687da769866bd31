Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Xml
Imports OPUS.Original
Imports Xunit

' The tooth-health statistics' exports and records: the Symfoni report file frmRptTHD.TransferSymfoni has written from its
' grid (022's SymfoniXmlGenerator), and the CPI index of the six sextants that frmTannlanradex saves and SettData reads back.
Public Class ToothHealthExportTests

    ' The Symfoni tab's grid as HentData fills it (OPUSXarrayDB, columns by position), the columns TransferSymfoni names
    ' and a clinic's business rows: the file gets a Patient a row with the named columns only.
    <Fact>
    Public Sub SymfoniReportWritesEachPatientWithTheNamedColumns()
        Dim grid As New OPUS.Rome.Service.OPUSXarrayDB()
        grid.ReDim(0, 0, 0, 62)
        grid.AppendRows()
        grid(0, 0) = "4" : grid(0, 1) = "17" : grid(0, 47) = "True" : grid(0, 51) = "12" : grid(0, 62) = "True"
        Dim ds As New DataSet()
        ds.Tables.Add(grid.DataTable.Copy())
        With ds.Tables("Table1")
            .Columns(0).ColumnName = "ClinicId" : .Columns(1).ColumnName = "PatientId" : .Columns(47).ColumnName = "PatientWantsTreatment"
            .Columns(51).ColumnName = "ToothCountUpperJaw" : .Columns(62).ColumnName = "OralAssessmentPerformed"
        End With
        ds.Tables.Add("Business").Columns.Add("OrganizationNo")
        ds.Tables("Business").Rows.Add("998877")
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "Symfoni" & Guid.NewGuid().ToString("N") & ".xml")
        Try
            Dim generator As New OPUS.Data.Dental.Symfoni.SymfoniXmlGenerator(ds, path, "SymfoniEpiReport", "OPUS.General.Xml.Schemas") With {.RegisteredBy = "19700101-1234"}
            Assert.True(generator.SendReport())
            Dim doc As New XmlDocument()
            doc.Load(path)
            Assert.Equal("SymfoniEpiReport", doc.DocumentElement.Name)
            Assert.Equal("19700101-1234", doc.DocumentElement.GetAttribute("RegisteredBy"))
            Dim patient As XmlNode = doc.SelectSingleNode("/SymfoniEpiReport/Patient")
            Assert.Equal({"ClinicId", "PatientId", "PatientWantsTreatment", "ToothCountUpperJaw", "OralAssessmentPerformed"}, patient.ChildNodes.Cast(Of XmlNode)().Select(Function(n) n.Name).ToArray())
            Assert.Equal("12", patient("ToothCountUpperJaw").InnerText)
            Assert.Equal("998877", doc.SelectSingleNode("/SymfoniEpiReport/Business/OrganizationNo").InnerText)
        Finally
            File.Delete(path)
        End Try
    End Sub

    ' The sextants chosen on the form are saved (OK's SaveCPIindex) as one journal row that THStatBas reads back as the index
    ' SettData unpacks; an unchanged index writes nothing.
    <Fact>
    Public Sub CpiIndexIsSavedAsOneRowAndReadBack()
        Dim journal As New DataTable("Journal")
        For Each c As String In "User_ID BID RID Dato kode CodeX CodeY Tekst Status PID Fakturert".Split(" "c)
            journal.Columns.Add(c, GetType(Object))
        Next
        Dim rs As New ADODB.Recordset()
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(rs, {journal, Nothing, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, "Journal"})
        MainOpus.objJr = New Jr With {.rs = rs}
        ' Behind the login: the employee and clinic the row is written for (pubWID, pubCID).
        Dim og = OPUS.Global.OpusGlobal.Instance()
        Dim employee = CType(FormatterServices.GetUninitializedObject(GetType(OPUS.Global.EmployeeHandler)), OPUS.Global.EmployeeHandler)
        employee.Data = New OPUS.Data.Main.Employee()
        og.ActiveEmployeeHandler = employee
        Dim business = CType(FormatterServices.GetUninitializedObject(GetType(OPUS.Global.BusinessHandler)), OPUS.Global.BusinessHandler)
        business.Data = New OPUS.Data.Main.Business()
        og.ActiveBusinessHandler = business
        Try
            SaveTwice()
        Finally
            og.ActiveEmployeeHandler = Nothing
            og.ActiveBusinessHandler = Nothing
        End Try
        Assert.Equal(1, journal.Rows.Count)
        Dim row As DataRow = journal.Rows(0)
        Assert.Equal({4380, 102, 34}, {CInt(row("kode")), CInt(row("CodeX")), CInt(row("CodeY"))})
        Assert.Equal(102034, THStatBas.CPIindexOf(row))
    End Sub

    Private Shared Sub SaveTwice()
        Using f As New frmTannlanradex()
            Dim sextants = {f.cboUpperJaw1814, f.cboUpperJaw1323, f.cboUpperJaw2428, f.cboLowerJaw4844, f.cboLowerJaw4333, f.cboLowerJaw3438}
            Dim chosen = {1, 0, 2, 0, 3, 4}
            For i As Integer = 0 To 5
                sextants(i).Items.AddRange({"0", "1", "2", "3", "4"})
                sextants(i).SelectedIndex = chosen(i)
            Next
            Dim save As MethodInfo = GetType(frmTannlanradex).GetMethod("SaveCPIindex", BindingFlags.Instance Or BindingFlags.NonPublic)
            save.Invoke(f, Nothing)
            save.Invoke(f, Nothing)
            ' Closed as its opener closes it: the window lets go of the active-patient change it follows.
            GetType(Windows.Forms.Form).GetMethod("OnFormClosed", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {New Windows.Forms.FormClosedEventArgs(Windows.Forms.CloseReason.UserClosing)})
        End Using
    End Sub

End Class
