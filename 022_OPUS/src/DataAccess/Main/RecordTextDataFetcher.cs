/*
 * Loads treatment codes, treatments, treatment lists, list links and record text tables from SQL
 * Server into ADO.NET DataSets, and counts rows that refer to treatments, prices or treatment
 * lists. Most fetch methods follow one order: replace DataSetToUse with a new DataSet, set
 * SelectString to SQL text or a stored procedure name, set CmdType, rebuild tableMapArray with a
 * Set...TableMapArray helper, set or clear selectParamsArrList, call the inherited GetData, and
 * then often set a primary key. Because every fetch rewrites these shared instance fields, one
 * instance must run only one fetch at a time. Owner filters on lists and treatments usually also
 * admit rows whose enterprise, business and employee IDs are all null. The count methods run
 * scalar queries through ExecuteSQLScalar or DatabaseFactory.ExecuteScalar instead of GetData.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Diagnostics;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.DataAccess.General;
using System.Data.Entity;
using OPUS.BusinessLogic.DA;
using System.Data.Common;

namespace OPUS.DataAccess.Main
{
  /// <summary>
  /// This class provides the interface to access record text, treatment and treatment list data.
  /// </summary>
  public class RecordTextDataFetcher : OPUSFetcher
  {
    public RecordTextDataFetcher()
    {
    }

    /// <summary>
    /// Doubles each single quote so the value can be placed between quotes in SQL text, for example
    /// it's becomes it''s. A null input returns null, and C# string concatenation then inserts
    /// nothing for it.
    /// </summary>
    private static string EscapeSqlLiteral(string value)
    {
      return value == null ? null : value.Replace("'", "''");
    }

    /// <summary>
    /// Counts the Treatment rows that point at one price. Guid.ToString always gives the
    /// 36-character hyphenated form, so the GUID can be placed in the literal without escaping. The
    /// scalar is cast straight to int, which matches the int type of COUNT(*).
    /// </summary>
    public int GetTreatmentCountForPriceGUID(System.Guid priceGUID)
    {
      SelectString = "";
      CmdType = CommandType.Text;
      SourceTable = "Treatment";

      try
      {
        return (int)(ExecuteSQLScalar("SELECT COUNT(*) from Treatment where Price_GUID = N'" + priceGUID.ToString() + "'"));
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }

    /// <summary>
    /// Links each Price row to its VAT row through VAT.VATID and Price.VAT_ID. It needs both tables
    /// in DataSetToUse, so it runs only after GetData has filled them. This DataRelation
    /// constructor also creates constraints, so Add throws if a Price row holds a VAT_ID that is
    /// missing from VAT. A missing table leads to a null reference, which the SqlException handler
    /// does not catch.
    /// </summary>
    protected virtual void SetRecordTextTablesRelations()
    {
      try
      {
        DataRelation pricevatRelation = new DataRelation("PriceVat", DataSetToUse.Tables["VAT"].Columns["VATID"], DataSetToUse.Tables["Price"].Columns["VAT_ID"]);
        DataSetToUse.Relations.Add(pricevatRelation);
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }

    /// <summary>
    /// Maps the result sets of the record text procedure to named tables. A data adapter names its
    /// result sets Table, Table1, Table2 and so on, so the position of each Add call decides which
    /// result set lands in which DataTable. Reordering the calls renames the tables.
    /// </summary>
    protected virtual void SetRecordTextTablesTableMapArray()
    {
      tableMapArray = new ArrayList();

      tableMapArray.Add(new DataTableMapping("Table", "TreatmentCode"));
      // Count is 1 after the first Add, so Material gets Table1. Each later Add takes the next
      // index in the same way.
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "Material"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "Liner"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "Bonding"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "Etch"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "Cement"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "System"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "Irrigation"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "TopFilling"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "TreatmentColour"));
      tableMapArray.Add(new DataTableMapping("Table" +
                 tableMapArray.Count.ToString(), "Measurement"));

      // Price gets Table11 because ten mappings come before it.
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "Price"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "Prices"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "ICD10"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "VAT"));
      tableMapArray.Add(new DataTableMapping("Table" +
                   tableMapArray.Count.ToString(), "lnkPriceTreatmentCode"));
      tableMapArray.Add(new DataTableMapping("Table" +
                 tableMapArray.Count.ToString(), "Insurance"));
      tableMapArray.Add(new DataTableMapping("Table" +
       tableMapArray.Count.ToString(), "PriceList"));
      tableMapArray.Add(new DataTableMapping("Table" +
       tableMapArray.Count.ToString(), "InsuranceList"));
      // ListName is the twentieth mapping and gets Table19. GetRecordTextTables expects the VAT
      // and Price names used here when it builds its relation.
      tableMapArray.Add(new DataTableMapping("Table" +
       tableMapArray.Count.ToString(), "ListName"));

    }

    /// <summary>
    /// Each helper below replaces the whole mapping list with a single entry, so the first result
    /// set goes into the named table.
    /// </summary>
    protected virtual void SetRecordTextViewTableMapArray()
    {
      tableMapArray = new ArrayList();

      tableMapArray.Add(new DataTableMapping("Table", "RecordTextView"));
    }

    protected virtual void SetTreatmentListTableMapArray()
    {
      tableMapArray = new ArrayList();

      tableMapArray.Add(new DataTableMapping("Table", "TreatmentList"));
    }

    protected virtual void SetTreatmentCodeTableMapArray()
    {
      tableMapArray = new ArrayList();

      tableMapArray.Add(new DataTableMapping("Table", "TreatmentCode"));
    }

    protected virtual void SetTreatmentTableMapArray()
    {
      tableMapArray = new ArrayList();

      tableMapArray.Add(new DataTableMapping("Table", "Treatment"));
    }

    protected virtual void SetLnkTreatmentListTableMapArray()
    {
      tableMapArray = new ArrayList();

      tableMapArray.Add(new DataTableMapping("Table", "LnkTreatmentList"));
    }

    /// <summary>
    /// Calls the SelectRecordTextView procedure for one price list and returns the filled DataSet.
    /// </summary>
    public virtual DataSet GetRecordTextView(string selectedPriceListGUID)
    {
      // Clear the DataSet if already used
      DataSetToUse = new DataSet();

      SelectString = "SelectRecordTextView";
      CmdType = CommandType.StoredProcedure;
      SetRecordTextViewTableMapArray();

      selectParamsArrList = new ArrayList();

      System.Guid _priceListGUID;
      // An empty string is sent as Guid.Empty. Any other text must parse as a GUID: the
      // constructor throws on malformed text or null, before the try block.
      if (selectedPriceListGUID != "")
        _priceListGUID = new Guid(selectedPriceListGUID);
      else
        _priceListGUID = Guid.Empty;

      selectParamsArrList.Add(new SqlParameter("@PriceList_GUID", _priceListGUID));

      try
      {
        GetData();

        return DataSetToUse;
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }

    /// <summary>
    /// Builds the TreatmentList table schema and its key in memory without querying the database,
    /// so callers get an empty table to add rows to. The query fields are reset so that no earlier
    /// SQL text or parameters remain on the instance.
    /// </summary>
    public virtual DataSet GetEmptyTreatmentList()
    {
      DataSetToUse = new DataSet("TreatmentListDataSet");

      InitTreatmentListTable(DataSetToUse.Tables.Add("TreatmentList"));

      SelectString = "";
      CmdType = CommandType.Text;
      SetTreatmentListTableMapArray();
      selectParamsArrList = null;

      SetPrimaryKeyConstraint(DataSetToUse, "TreatmentList", "TreatmentListGUID", false);

      return DataSetToUse;
    }

    /// <summary>
    /// Adds the six TreatmentList columns to the given table. A null table is skipped without
    /// error. The GUID key and ListName reject DBNull. Enterprise_ID, Business_ID and Employee_ID
    /// accept it, which matches unowned lists having no owner IDs.
    /// </summary>
    private void InitTreatmentListTable(DataTable dataTable)
    {
      try
      {
        if (dataTable != null)
        {
          DataColumn column;

          column = new DataColumn("TreatmentListGUID", typeof(System.Guid), null, MappingType.Element);
          column.AllowDBNull = false;
          // ReadOnly blocks changes to the key once a row is in the table. The value can still be
          // set on a new row before it is added.
          column.ReadOnly = true;
          dataTable.Columns.Add(column);

          column = new DataColumn("TS_TreatmentList", typeof(byte[]), null, MappingType.Element);
          dataTable.Columns.Add(column);

          column = new DataColumn("Enterprise_ID", typeof(int), null, MappingType.Element);
          dataTable.Columns.Add(column);

          column = new DataColumn("Business_ID", typeof(int), null, MappingType.Element);
          dataTable.Columns.Add(column);

          column = new DataColumn("Employee_ID", typeof(int), null, MappingType.Element);
          dataTable.Columns.Add(column);

          column = new DataColumn("ListName", typeof(string), null, MappingType.Element);
          column.AllowDBNull = false;
          dataTable.Columns.Add(column);
        }
      }
      catch (Exception err)
      {
        Trace.WriteLine("Exception: " + err.Message);
        throw (err);
      }
    }


    /// <summary>
    /// Builds the TreatmentList query by string concatenation from the selection level, the view
    /// mode and the owner IDs. Examples: All with AccessibleFor adds no where clause and returns
    /// every list. All with OwnedBy returns only unowned lists. Enterprise with AccessibleFor and
    /// enterprise ID 5 gives where T.[Enterprise_ID] = 5 or, then a newline and the unowned clause.
    /// Employee with OwnedBy and employee ID 3 gives where T.[Employee_ID] = 3 only.
    /// </summary>
    public virtual DataSet GetTreatmentList(TreatmentListSelection treatmentListSelection, TreatmentListView treatmentListView, int? enterpriseID, int? businessID, int? employeeID)
    {
      try
      {
        bool conditionsFlag = false;
        bool enterpriseFlag = false;

        DataSetToUse = new DataSet("TreatmentListDataSet");

        SelectString = "select T.[TreatmentListGUID], T.[TS_TreatmentList], T.[Enterprise_ID], T.[Business_ID], T.[Employee_ID], [ListName], E.[CompanyName] as EnterpriseName, B.[CompanyName] as BusinessName, M.[DisplayedName] as EmployeeName\n";
        SelectString += "from (TreatmentList T\n";
        SelectString += "left join Enterprise E on T.[Enterprise_ID] = E.ActorID\n";
        SelectString += "left join Business B on T.[Business_ID] = B.ActorID\n";
        SelectString += "left join [Employee] M on T.[Employee_ID] = M.ActorID)\n";
        CmdType = CommandType.Text;
        SetTreatmentListTableMapArray();
        selectParamsArrList = null;

        // Conditions should be checked
        if ((treatmentListSelection != TreatmentListSelection.All) || (treatmentListView != TreatmentListView.AccessibleFor))
          SelectString += "where ";

        // Special cases
        if ((treatmentListSelection == TreatmentListSelection.All) && (treatmentListView == TreatmentListView.OwnedBy))
          SelectString += "(T.[Enterprise_ID] is null and T.[Business_ID] is null and T.[Employee_ID] is null)";

        // Enterprise ID
        if (enterpriseID != null)
        {
          // The enterprise condition is written for the Enterprise selection in either view, and
          // for Business or Employee only under AccessibleFor. The All selection matches no case,
          // so its IDs are ignored.
          switch (treatmentListSelection)
          {
            case TreatmentListSelection.Enterprise:
            case TreatmentListSelection.Business:
            case TreatmentListSelection.Employee:
              {
                // Under AccessibleFor each condition ends in or, so several of them chain. Under
                // OwnedBy no or is added, so only one condition can be written.
                if ((treatmentListSelection == TreatmentListSelection.Enterprise) || (treatmentListView == TreatmentListView.AccessibleFor))
                {
                  SelectString += string.Format("T.[Enterprise_ID] = {0} ", enterpriseID.ToString());
                  if (treatmentListView == TreatmentListView.AccessibleFor)
                  {
                    SelectString += "or ";
                    enterpriseFlag = true;
                  }
                  conditionsFlag = true;
                }

                break;
              }
          }
        }

        // Business ID
        if (businessID != null)
        {
          // Business ID counts for the Business selection, or for Employee under AccessibleFor.
          // Example: Employee, AccessibleFor, IDs 1, 2 and 3 give T.[Enterprise_ID] = 1 or
          // T.[Business_ID] = 2 or T.[Employee_ID] = 3 or, followed by the unowned clause.
          if ((treatmentListSelection == TreatmentListSelection.Business) || ((treatmentListSelection == TreatmentListSelection.Employee) && (treatmentListView == TreatmentListView.AccessibleFor)))
          {
            SelectString += string.Format("T.[Business_ID] = {0} ", businessID.ToString());
            if (treatmentListView == TreatmentListView.AccessibleFor)
            {
              SelectString += "or ";
              enterpriseFlag = true;
            }
            conditionsFlag = true;
          }
        }

        // Employee ID
        if (employeeID != null)
        {
          // Employee ID is used only when the Employee selection is chosen.
          if (treatmentListSelection == TreatmentListSelection.Employee)
          {
            SelectString += string.Format("T.[Employee_ID] = {0} ", employeeID.ToString());
            if (treatmentListView == TreatmentListView.AccessibleFor)
            {
              SelectString += "or ";
              enterpriseFlag = true;
            }
            conditionsFlag = true;
          }
        }

        // The flag is set whenever an or was written. It only puts a newline before the final
        // clause.
        if (enterpriseFlag == true)
          SelectString += "\n";

        // The unowned clause is appended when at least one ID condition was written, because
        // each of those ends in "or", and also when the where clause has no condition yet.
        if (SelectString.EndsWith("where ") || ((treatmentListView == TreatmentListView.AccessibleFor) && (conditionsFlag == true)))
          SelectString += "(T.[Enterprise_ID] is null and T.[Business_ID] is null and T.[Employee_ID] is null)";

        // The key is set after GetData because the TreatmentList table exists only once the
        // adapter has filled it.
        GetData();

        SetPrimaryKeyConstraint(DataSetToUse, "TreatmentList", "TreatmentListGUID", false);
      }
      catch (SqlException err)
      {
        throw (err);
      }
      catch (Exception err)
      {
        Trace.WriteLine("Exception: " + err.Message);
        throw (err);
      }
      return DataSetToUse;
    }

    /// <summary>
    /// Returns list GUIDs and names for an actor, with the highest link priority of each list.
    /// Unowned lists are included unless the selection is All, which returns every list with no
    /// filter. Business ignores actorID, and Enterprise ignores businessIDList.
    /// </summary>
    public virtual DataSet GetTreatmentLists(TreatmentListSelection treatmentListSelection, int actorID, List<int> businessIDList)
    {
      try
      {
        string searchString = "";
        string bussinessString = "";
        string helperStr = "";

        DataSetToUse = new DataSet("TreatmentListDataSet");

        // The subquery takes MAX(Priority) from lnkTreatmentList for each list. It is NULL for a
        // list with no links.
        SelectString = "select TreatmentListGUID, ListName, (SELECT MAX(Priority) FROM lnkTreatmentList WHERE lnkTreatmentList.TreatmentList_GUID = [TreatmentListGUID]) AS 'HighestPriority' from TreatmentList ";
        searchString += "where ";
        CmdType = CommandType.Text;
        SetTreatmentListTableMapArray();
        selectParamsArrList = null;
        // Joins the IDs with commas and no spaces, for example [4, 7] becomes 4,7. The separator
        // is empty only before the first ID.
        if (businessIDList != null)
        {
          string strBusinessIDList = "";
          foreach (var id in businessIDList)
          {
            bussinessString += strBusinessIDList + id;
            strBusinessIDList = ",";
          }
        }

        if (treatmentListSelection == TreatmentListSelection.Employee)
        {
          // This fragment ends in its own or, so the unowned clause can follow it directly even
          // when the business list is empty.
          if (actorID > 0)
            searchString += string.Format("[Employee_ID] = {0} or\n", actorID);
          if (businessIDList != null && businessIDList.Count > 0)
          {
            // Lists are matched by business ID, and also by the enterprise of any listed business
            // through a subquery on Business.
            searchString += string.Format("[Business_ID] in ({0}) ", bussinessString);
            searchString += string.Format("or [Enterprise_ID] in (select [Enterprise_ID] from Business where [ActorID] in ({0})) ", bussinessString);
            helperStr = " or\n";
          }
        }

        if (treatmentListSelection == TreatmentListSelection.Business)
        {
          if (businessIDList != null && businessIDList.Count > 0)
          {
            searchString += string.Format("[Business_ID] in ({0}) ", bussinessString);
            searchString += string.Format("or [Enterprise_ID] in (select [Enterprise_ID] from Business where [ActorID] in ({0})) ", bussinessString);
            helperStr = " or\n";
          }
        }

        if (actorID > 0)
        {
          if (treatmentListSelection == TreatmentListSelection.Enterprise)
          {
            searchString += string.Format("[Enterprise_ID] = {0}", actorID);
            helperStr = " or\n";
          }
        }

        // Trace for Employee, actor 9, businesses 4,7: where [Employee_ID] = 9 or, the two
        // business conditions, or, then the unowned clause. With Enterprise and actor 0 the text
        // is just where followed by the unowned clause.
        searchString += helperStr + "([Enterprise_ID] is null and [Business_ID] is null and [Employee_ID] is null)";
        if (treatmentListSelection == TreatmentListSelection.All)
        {
          // The where text is built for every selection but discarded for All, so that case
          // selects every list.
          searchString = "";
        }

        SelectString += searchString;

        GetData();

        SetPrimaryKeyConstraint(DataSetToUse, "TreatmentList", "TreatmentListGUID", false);
      }
      catch (SqlException err)
      {
        throw (err);
      }
      catch (Exception err)
      {
        Trace.WriteLine("Exception: " + err.Message);
        throw (err);
      }
      return DataSetToUse;
    }

    /// <summary>
    /// Gets all treament codes, if a treatmentCodeType is given only the spefic 
    /// treatmentCodes of that type - e.g. those of "System", "Bonding", "Material", "Top-filling", "Irrigation" etc.
    /// </summary>
    /// <param name="treatmentCodeTypeID"></param>
    /// <returns></returns>
    public virtual DataSet GetTreatmentCode(int? treatmentCodeTypeID)
    {
      // Returns every treatment code ordered by Fullname, or, when a non-zero type ID is given,
      // only codes of that type. Null and 0 both mean no filter.
      try
      {
        // Clear the DataSet if already used
        DataSetToUse = new DataSet("TreatmentCodeDataSet");

        SelectString = "select * from TreatmentCode\n";
        CmdType = CommandType.Text;
        SetTreatmentCodeTableMapArray();
        selectParamsArrList = null;

        // Conditions should be checked
        if (treatmentCodeTypeID != null)
          if (treatmentCodeTypeID != 0)
          {
            SelectString += "where ";
            SelectString += string.Format("[Type] = {0}", treatmentCodeTypeID.ToString());
          }
        SelectString += " ORDER BY Fullname ";
        GetData();

        SetPrimaryKeyConstraint(DataSetToUse, "TreatmentCode", "TreatmentCodeID", false);
      }
      catch (SqlException err)
      {
        throw (err);
      }
      catch (Exception err)
      {
        Trace.WriteLine("Exception: " + err.Message);
        throw (err);
      }
      return DataSetToUse;
    }

    /// <summary>
    /// This for Macros
    /// </summary>
    /// <returns></returns>
    public virtual DataSet GetTreatmentCodeForMacro()
    {
      try
      {

        // The two resource suffixes are appended to FullName inside SQL literals, so they pass
        // through EscapeSqlLiteral to keep any apostrophe inside the quotes.
        var sufix1 = OPUS.BusinessLogic.Properties.Resources.frmMacro_CompletedTreatment_sufix;
        var sufix5 = OPUS.BusinessLogic.Properties.Resources.frmMacro_OrthoPlannedCompletedTreatment_suffix;
        // Clear the DataSet if already used
        DataSetToUse = new DataSet("TreatmentCodeDataSet");

        // ModifiedName is FullName plus a suffix that depends on whether Type is 1 or 5. The ELSE
        // branch cannot be reached, because the WHERE clause keeps only those two types.
        SelectString = "SELECT TreatmentCodeID, CASE WHEN Type = 1 THEN FullName + '" + EscapeSqlLiteral(sufix1) + "' WHEN Type = 5 THEN FullName + '" + EscapeSqlLiteral(sufix5) + "' ELSE  Fullname END AS ModifiedName, FullName, Type from TreatmentCode";
        // Four fixed TreatmentCodeIDs are excluded by value. Rows are ordered by Type first, so
        // all type 1 codes come before type 5 codes.
        SelectString += " WHERE Type in(1,5) AND TreatmentCodeID not in(29370,29399,29392,29211) ";
        CmdType = CommandType.Text;
        SetTreatmentCodeTableMapArray();
        selectParamsArrList = null;

        SelectString += " ORDER BY Type, Fullname ";
        GetData();

        SetPrimaryKeyConstraint(DataSetToUse, "TreatmentCode", "TreatmentCodeID", false);
      }
      catch (SqlException err)
      {
        throw (err);
      }
      catch (Exception err)
      {
        Trace.WriteLine("Exception: " + err.Message);
        throw (err);
      }
      return DataSetToUse;
    }

    /// <summary>
    /// Returns a dataset that contains selected treatment, or all treatments
    /// It is possible to limit the dataset to specific enterprise, business or employee
    /// </summary>
    /// <param name="treatmentCodeID"></param>
    /// <returns></returns>
    public virtual DataSet GetTreatment(int? treatmentCodeID, int? enterpriseID, int? businessID, int? employeeID)
    {
      try
      {
        // Clear the DataSet if already used
        DataSetToUse = new DataSet("TreatmentDataSet");

        // Set when any owner ID condition is written. It later decides both the unowned clause and
        // the closing parenthesis.
        bool conditionsFlag = false;

        // Trace: code 12 with enterprise 5 gives where [TreatmentCode_ID] = 12 and
        // ([Enterprise_ID] = 5 or, a newline, the unowned clause and a closing parenthesis. Code
        // 12 alone gives only the code condition. With all arguments null there is no where
        // clause, and every treatment is returned.
        SelectString = "select TreatmentGUID, TreatmentCode_ID, \n";
        SelectString += "Enterprise_ID, Business_ID, Employee_ID, \n";
        SelectString += "[Name], InternalCode, [Text], PrintoutText\n";
        SelectString += "from Treatment\n";
        CmdType = CommandType.Text;
        SetTreatmentTableMapArray();
        selectParamsArrList = null;

        // Conditions should be checked
        if ((treatmentCodeID != null) | (enterpriseID != null) | (businessID != null) | (employeeID != null))
          SelectString += "where ";

        // Treatment code ID
        if (treatmentCodeID != null)
        {
          SelectString += string.Format("[TreatmentCode_ID] = {0} ", treatmentCodeID.ToString());
          if ((enterpriseID != null) | (businessID != null) | (employeeID != null))
            SelectString += "and (";
        }

        // Enterprise ID
        if (enterpriseID != null)
        {
          SelectString += string.Format("[Enterprise_ID] = {0} ", enterpriseID.ToString());
          SelectString += "or ";
          conditionsFlag = true;
        }

        // Business ID
        if (businessID != null)
        {
          SelectString += string.Format("[Business_ID] = {0} ", businessID.ToString());
          SelectString += "or ";
          conditionsFlag = true;
        }

        // Employee ID
        if (employeeID != null)
        {
          SelectString += string.Format("[Employee_ID] = {0} ", employeeID.ToString());
          SelectString += "or ";
          conditionsFlag = true;
        }

        if (conditionsFlag == true)
          SelectString += "\n";

        // The clause for unowned treatments ends the chain whenever an owner ID condition was written.
        if (conditionsFlag == true)
          SelectString += "([Enterprise_ID] is null and [Business_ID] is null and [Employee_ID] is null)";

        // This test is true exactly when the "and (" above was written: a code ID is given and at
        // least one owner ID is not null. So the parentheses always match.
        if ((treatmentCodeID != null) && (conditionsFlag == true))
          SelectString += ")";

        GetData();

        SetPrimaryKeyConstraint(DataSetToUse, "Treatment", "TreatmentGUID", false);

      }
      catch (SqlException err)
      {
        throw (err);
      }
      catch (Exception err)
      {
        Trace.WriteLine("Exception: " + err.Message);
        throw (err);
      }
      return DataSetToUse;
    }

    /// <summary>
    /// Returns only treatments whose Price_GUID matches an existing Price row, because of the inner
    /// join. The columns differ from GetTreatment: this one includes TS_Treatment and SurfaceIndex.
    /// </summary>
    public virtual DataSet GetTreatmentByPriceGUID(Guid priceGUID)
    {
      try
      {
        // Clear the DataSet if already used
        DataSetToUse = new DataSet("TreatmentDataSet");

        SelectString = "";
        SelectString += "SELECT Treatment.TreatmentGUID, Treatment.TS_Treatment, Treatment.TreatmentCode_ID, Treatment.Name, Treatment.InternalCode, Treatment.Text, Price.PriceGUID, Treatment.SurfaceIndex \n";
        SelectString += "FROM Treatment INNER JOIN \n";
        SelectString += "Price ON Treatment.Price_GUID = Price.PriceGUID \n";
        SelectString += "WHERE Price.PriceGUID = '" + priceGUID.ToString() + "'";
        CmdType = CommandType.Text;
        SetTreatmentTableMapArray();
        selectParamsArrList = null;

        GetData();

        SetPrimaryKeyConstraint(DataSetToUse, "Treatment", "TreatmentGUID", false);
      }
      catch (Exception err)
      {
        Trace.WriteLine("Exception: " + err.Message);
        throw (err);
      }
      return DataSetToUse;
    }

    /// <summary>
    /// Returns the single LnkTreatmentList from database. It also can return
    /// data for specified TreatmentList_GUID
    /// </summary>
    /// <param name="treatmentListGUID">NULL is accepted</param>
    /// <returns></returns>
    public virtual DataSet GetLnkTreatmentList(Guid? treatmentListGUID)
    {
      try
      {
        DataSetToUse = new DataSet("lnkTreatmentDataSet");

        SelectString = "select TreatmentList_GUID, Treatment_GUID, Priority, TreatmentCode_ID, [Name], [Text], [PrintOutText]\n";
        SelectString += "from LnkTreatmentList LTL\n";
        SelectString += "inner join Treatment T on LTL.[Treatment_GUID] = T.[TreatmentGUID]\n";
        CmdType = CommandType.Text;
        SetLnkTreatmentListTableMapArray();
        selectParamsArrList = null;

        // With a null GUID there is no filter, and the links of all lists are returned together,
        // ordered only by Priority.
        if (treatmentListGUID != null)
        {
          SelectString += "where ";
          SelectString += string.Format("LTL.[TreatmentList_GUID] = '{0}'", treatmentListGUID.ToString());
        }
        SelectString += " order by Priority ";
        GetData();

        // The key is the pair of list GUID and treatment GUID. The query rows must be unique on
        // that pair for the key to be set.
        string[] pkeyCols = new string[2] { "TreatmentList_GUID",
                                              "Treatment_GUID" };
        SetPrimaryKeyConstraint(DataSetToUse, "LnkTreatmentList", pkeyCols);

      }
      catch (SqlException err)
      {
        throw (err);
      }
      catch (Exception err)
      {
        Trace.WriteLine("Exception: " + err.Message);
        throw (err);
      }
      return DataSetToUse;
    }

    /// <summary>
    /// Returns each lnkTreatmentList row joined to its TreatmentList row for one treatment, and
    /// stores them in the LnkTreatmentList table. A null GUID is sent as DBNull, and an equality
    /// test against NULL matches no rows when ANSI_NULLS is on.
    /// </summary>
    public virtual DataSet GetTreatmentListsWithLnkTreatment(Guid? TreatmentGuid)
    {
      // Clear the DataSet if already used
      DataSetToUse = new DataSet("TreatmentListDataSet");

      SelectString = "SELECT * FROM lnkTreatmentList, TreatmentList WHERE Treatment_GUID = @TreatmentGUID " +
        " AND TreatmentList_GUID = TreatmentListGUID;";

      CmdType = CommandType.Text;
      selectParamsArrList = new ArrayList();
      selectParamsArrList.Add(new SqlParameter("@TreatmentGUID", TreatmentGuid.HasValue ? TreatmentGuid.Value : DBNull.Value));
      SetLnkTreatmentListTableMapArray();
      try
      {
        GetData();

        return DataSetToUse;
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }


    /// <summary>
    /// Runs the SelectRecordTextTables procedure, which fills the twenty tables mapped in
    /// SetRecordTextTablesTableMapArray, and then adds the Price to VAT relation.
    /// </summary>
    public virtual DataSet GetRecordTextTables(string priceListGUID, string insuranceListGUID)
    {
      // Clear the DataSet if already used
      DataSetToUse = new DataSet();

      SelectString = "SelectRecordTextTables";
      CmdType = CommandType.StoredProcedure;
      SetRecordTextTablesTableMapArray();

      selectParamsArrList = new ArrayList();

      System.Guid _priceListGUID;
      // An empty price list string becomes Guid.Empty, as in GetRecordTextView. The insurance list
      // string is passed unchanged.
      if (priceListGUID != "")
        _priceListGUID = new Guid(priceListGUID);
      else
        _priceListGUID = Guid.Empty;

      selectParamsArrList.Add(new SqlParameter("@PriceList_GUID", _priceListGUID));
      selectParamsArrList.Add(new SqlParameter("@InsuranceList_GUID", insuranceListGUID));
      // @BehDato is today's date from the local clock, sent as a yyyy-MM-dd string.
      selectParamsArrList.Add(new SqlParameter("@BehDato", DateTime.Now.ToString("yyyy-MM-dd")));

      try
      {
        GetData();
        // The relation is added after GetData because the VAT and Price tables exist only once the
        // DataSet is filled.
        SetRecordTextTablesRelations();
        return DataSetToUse;
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }

    /// <summary>
    /// Runs the SelectMaterialbondingByOCode procedure for one code and returns its ten mapped
    /// result sets.
    /// </summary>
    public DataSet GetMaterialsLinerForOCode(int oCode)
    {
      DataSetToUse = new DataSet();
      SelectString = "SelectMaterialbondingByOCode";
      selectParamsArrList = new ArrayList();

      selectParamsArrList.Add(new SqlParameter("@oCode", oCode));

      CmdType = CommandType.StoredProcedure;
      // Here Material is the first result set (Table), and Etch comes before Liner. The record
      // text mapping uses a different order, so the two mapping lists cannot be swapped.
      SetMaterialLinerTablesTableMapArray();
      try
      {
        GetData();
        return DataSetToUse;
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }

    /// <summary>
    /// Counts how many rows in lnkBookingTreatment and lnkTreatmentList refer to any of the given
    /// treatment GUIDs, and adds the two counts together. A GUID that appears in both tables is
    /// counted once for each table.
    /// </summary>
    public int Get_FK_Treatment_Relations(List<string> treatmentGUID)
    {
      SelectString = "";
      CmdType = CommandType.Text;
      SourceTable = "Treatment";

      try
      {
        StringBuilder sb = new StringBuilder();
        // Builds a quoted, comma-separated list, for example a and b become 'a', 'b'. The list
        // must hold at least one GUID, or the IN clause has nothing between its parentheses.
        for (int i = 0; i < treatmentGUID.Count; i++)
        {
          if (sb.Length > 0)
          {
            sb.Append(", '" + EscapeSqlLiteral(treatmentGUID[i]) + "'");
          }
          else
          {
            sb.Append("'" + EscapeSqlLiteral(treatmentGUID[i]) + "'");
          }
        }

        return (int)(ExecuteSQLScalar("SELECT COUNT(*) FROM lnkBookingTreatment WHERE Treatment_GUID in(" + sb + ")")) +
            (int)(ExecuteSQLScalar("SELECT COUNT(*) FROM lnkTreatmentList WHERE Treatment_GUID in(" + sb + ")"));
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }

    /// <summary>
    /// Counts rows in lnkTreatmentMakroTreatment for the given GUIDs. It builds the same quoted,
    /// comma-separated list as Get_FK_Treatment_Relations, with the same need for at least one
    /// GUID.
    /// </summary>
    public int GetFKTreatmentRelationsMacro(List<string> treatmentGUIDs)
    {

      List<string> treatmentGUIDsString = treatmentGUIDs.Select(x => "'" + EscapeSqlLiteral(x) + "'").ToList();

      try
      {
        return (int)(ExecuteSQLScalar("SELECT COUNT(*) FROM lnkTreatmentMakroTreatment WHERE Treatment_GUID IN (" + string.Join(", ", treatmentGUIDsString) + ")"));
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }

    /// <summary>
    /// Runs the SelectMaterialBondingColor procedure and maps its three result sets to
    /// MaterialRegister, lnkMaterialTreatmentCode and TreatmentCode, in that order.
    /// </summary>
    public DataSet GetMaterialLinerColourTables()
    {
      DataSetToUse = new DataSet();
      SelectString = "SelectMaterialBondingColor";
      CmdType = CommandType.StoredProcedure;
      SetMaterialLinerColourTablesTableMapArray();
      try
      {
        GetData();
        return DataSetToUse;
      }
      catch (SqlException err)
      {
        throw (err);
      }
    }



    public void SetMaterialLinerColourTablesTableMapArray()
    {
      tableMapArray = new ArrayList();

      tableMapArray.Add(new DataTableMapping("Table", "MaterialRegister"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkMaterialTreatmentCode"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "TreatmentCode"));


    }

    /// <summary>
    /// The ten Add calls must follow the order of the procedure's result sets, since each takes the
    /// next Table index.
    /// </summary>
    public void SetMaterialLinerTablesTableMapArray()
    {
      tableMapArray = new ArrayList();


      tableMapArray.Add(new DataTableMapping("Table", "Material"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Bonding"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Etch"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Liner"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Cement"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "System"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Irrigation"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "TopFilling"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "TreatmentColour"));
      tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Measurement"));
    }

    /// <summary>
    /// Builds its own single mapping and returns every Treatment column for treatments that have at
    /// least one of the liner, bonding, etch or cement GUIDs set. Unlike the other treatment
    /// fetches, it sets no primary key.
    /// </summary>
    public DataSet GetAllTreatments()
    {
      DataSetToUse = new DataSet("Treatment");
      tableMapArray = new ArrayList();
      tableMapArray.Add(new DataTableMapping("Table", "Treatment"));

      SelectString = "SELECT * FROM Treatment WHERE " +
                      "( Liner_GUID IS NOT NULL) OR" +
                      " ( Bonding_GUID IS NOT NULL) OR " +
                      "( Etch_GUID IS NOT NULL) OR" +
                      " ( Cement_GUID IS NOT NULL) ";
      CmdType = CommandType.Text;
      try
      {
        GetData();

        return DataSetToUse;
      }
      catch (SqlException err)
      {
        throw err;
      }
    }

    /// <summary>
    /// Counts the references to one treatment list in two places: RegSetting rows for a fixed
    /// setting ID, and links in lnkTreatmentMakroTreatmentList. Both queries pass the GUID as a
    /// parameter. The tuple holds the RegSetting count in Item1 and the macro link count in Item2.
    /// </summary>
    public Tuple<int, int> GetTreatmentListLinkCount(Guid treatmentListGuid)
    {
      // Query to get the count from RegSetting
      string regSettingQuery = "SELECT COUNT(*) FROM RegSetting WHERE Setting_ID = 162 AND SettingValue = @TreatmentList_GUID";
      List<SqlParameter> regSettingParameters = new List<SqlParameter>
    {
        new SqlParameter("@TreatmentList_GUID", treatmentListGuid)
    };

      int regSettingCount = DatabaseFactory.ExecuteScalar(regSettingQuery, null, regSettingParameters);


      // Query to get the count from lnkTreatmentMakroTreatmentList
      string lnkTreatmentListQuery = "SELECT COUNT(*) FROM lnkTreatmentMakroTreatmentList WHERE TreatmentList_GUID = @TreatmentList_GUID";
      List<SqlParameter> lnkTreatmentListParameters = new List<SqlParameter>
    {
        new SqlParameter("@TreatmentList_GUID", treatmentListGuid)
    };

      int lnkTreatmentListCount = DatabaseFactory.ExecuteScalar(lnkTreatmentListQuery, null, lnkTreatmentListParameters);

      return new Tuple<int, int>(regSettingCount, lnkTreatmentListCount);
    }
  }
}
