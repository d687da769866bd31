/*
 * Builds the text of a SQL Server patient search and its matching parameter list from a Conditions
 * collection. CreateQuery sorts each condition by its Table into WHERE fragments for patient or
 * guardian columns, phone columns, addresses or pre-last-names. It then joins a fixed SELECT TOP
 * 1000 over Patient, two guardians, the responsible employee, the business and the school with
 * those fragments, the optional business and employee filters and an ORDER BY. Conditions refer to
 * their values by the name from Parametername(), and GetParameters makes one SqlParameter per
 * condition under that same name, so both calls need the same Conditions and the parameters must
 * go on the command that runs the text.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using OPUS.Data.Main;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Main{
	public class PatientQueryBuilder
	{
		
		/// <summary>
		/// Every fragment begins with " AND ", which only works because the fixed "WHERE NOT
		/// C.CustomerNo IS NULL" is written first. A businessId or employeeId of -1 or lower leaves
		/// that filter out.
		/// </summary>
		public string CreateQuery(Conditions conditions, OrderByCol columnOrder, int businessId, int employeeId)
		{


			bool isFirst = true;
			var patientQueryWhereClause = new StringBuilder(" ");
			var lastNameQueryWhereClause = new StringBuilder(" ");
			var phoneQueryWhereClause = new StringBuilder(" ");
			var lastNameSubQuery = new StringBuilder(" ");
			var lastNameSubQueryWhereClause = new StringBuilder(" ");
			var guardianSubQueryWhereClause = new StringBuilder(" ");
			var orderByStatement = new StringBuilder(" ");
		    
			// This correlated subquery stays open until after the loop, so each PreLastName
			// condition can add its own " AND ..." to it. It is closed with an ORDER BY on Regdate
			// and Prelastnameid, both descending, so the column shows the newest matching
			// pre-last-name row.
			lastNameSubQuery.Append(", (SELECT TOP 1 CP.LastName FROM PreLastName AS CP WHERE Actor_ID = C.ActorID ");
			
			foreach (Condition condition in  conditions ) 
			{
				// Despite the variable name, this holds the condition's parameter name, and every
				// case below uses it as the right-hand side of its comparison.
				string lastName = condition.Parametername();
				switch (condition.Table.ToString()) 
				{
					// Also sets the condition's own TableAlias to "C". Spaces and hyphens are
					// stripped from CompanyName before the comparison, so a stored "123 456-789"
					// compares as "123456789"; the parameter value itself is not stripped here.
					case "OrgNo":
						condition.TableAlias = "C"; 
						patientQueryWhereClause.Append(" AND ");
						patientQueryWhereClause.Append("REPLACE(REPLACE(")
							.Append(condition.TableAlias)
							.Append(".CompanyName, ' ', ''), '-', '')")
							.Append(SQLStringBuilder.GetOperand(condition))
							.Append(" ")
							.Append(lastName);

						break;

					// The same condition is used twice: inside the display subquery, so the shown
					// pre-last-name matches, and as an IN filter, so only patients with a matching
					// PreLastName row are returned.
					case "PreLastName":
						lastNameSubQuery.Append(string.Format(" AND {0}", condition.GetParametrizedCondition()));
						lastNameSubQueryWhereClause.Append(" AND C.ActorID IN (SELECT CP.Actor_ID FROM PreLastName AS CP WHERE ");
						lastNameSubQueryWhereClause.Append(condition.GetParametrizedCondition()).Append(")");

						break;

					case "Phone":
						// DisplayedNumber is matched against the four phone columns joined by OR,
						// using the condition's own TableAlias; an empty alias leaves the columns
						// unprefixed.
						if (condition.Field.ToString() == "DisplayedNumber")
						{
							phoneQueryWhereClause.Append(" AND (");
							phoneQueryWhereClause.Append(CreateParametrizedCondition(condition, condition.TableAlias, "[Work]", lastName));
							phoneQueryWhereClause.Append(" OR ").Append(CreateParametrizedCondition(condition, condition.TableAlias, "Home", lastName));
							phoneQueryWhereClause.Append(" OR ").Append(CreateParametrizedCondition(condition, condition.TableAlias, "Fax", lastName));
							phoneQueryWhereClause.Append(" OR ").Append(CreateParametrizedCondition(condition, condition.TableAlias, "Mobile", lastName));
							phoneQueryWhereClause.Append(")");
						}
						else
						{
							phoneQueryWhereClause.Append(" AND ");
							phoneQueryWhereClause.Append(condition.GetParametrizedCondition());
						}

						break;

					case "Address":
						// With SearchGurdian set, the value is tested against Address1, Address2
						// and Email of the patient and of both guardians, nine comparisons in all;
						// otherwise only the patient's three columns are tested.
						if (condition.SearchGurdian)
						{
							patientQueryWhereClause.Append(" AND ( ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "C", "Address1", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "C", "Address2", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "C", "Email", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "G1", "Address1", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "G1", "Address2", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "G1", "Email", lastName));
							patientQueryWhereClause.Append(" OR ");							
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "G2", "Address1", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "G2", "Address2", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "G2", "Email", lastName));
							patientQueryWhereClause.Append(" ) ");
						}else{
							patientQueryWhereClause.Append(" AND (");	
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "C", "Address1", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "C", "Address2", lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "C", "Email", lastName));
							patientQueryWhereClause.Append(" ) ");
						}
						break;

					case "AddressProtection":
						// The condition's value is not used; this only admits patients whose
						// AddressProtection is null, 0 or 1.
						patientQueryWhereClause.Append(" AND (C.AddressProtection IS NULL OR C.AddressProtection IN (0, 1))");
						break;

					// Any Table value not listed above lands here. Because G1 and G2 are LEFT
					// JOINs, a patient without a guardian gives NULL guardian columns, which the
					// ISNULL wrapping in EvaluatedExpression turns into ''.
					default: //Patient
						if (condition.SearchGurdian)
						{
							patientQueryWhereClause.Append(" AND ( ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "C", condition.Field, lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "G1", condition.Field, lastName));
							patientQueryWhereClause.Append(" OR ");
							patientQueryWhereClause.Append(CreateParametrizedCondition(condition, "G2", condition.Field, lastName));
							patientQueryWhereClause.Append(" ) ");
						}
						else
						{
							patientQueryWhereClause.Append(" AND ");
							patientQueryWhereClause.Append(condition.GetParametrizedCondition());

						}
						break;
				}
			} 

			// Writes " ORDER BY " before the first column and ", " before each later one; an empty
			// columnOrder adds no ORDER BY at all.
			foreach( OrderBy orderby in columnOrder ) 
			{ 
				if( isFirst ) 
				{ 
					orderByStatement.Append(" ORDER BY ");
					isFirst = false; 
				} 
				else 
				{ 
					orderByStatement.Append(", "); 
				} 
				orderByStatement.Append(SQLStringBuilder.GetOrderByString(orderby)); 
			}
			
			lastNameSubQuery.Append("  ORDER BY CP.Regdate desc, CP.Prelastnameid desc) AS PreLastName");
			
			// EmployeeNo is left-padded to four digits, so 7 becomes "0007". When
			// DisplayedPersonalNo is null, it is built from BirthDate: LEFT(YEAR, 2) gives the
			// century and style 12 gives yymmdd, so 1985-03-07 becomes "19" + "850307".
			var where = new StringBuilder ();
			
			where.Append ("SELECT TOP 1000 C.ActorID,MainActor.DisplayedName as EmployeeDisplayedName, RIGHT('0000' + Convert(nvarchar, EmployeeActor.EmployeeNo), 4) as EmployeeNo,C.RespBusiness_ID, C.Protected, C.CustomerNo, C.FirstName, C.LastName, C.BirthDate");
			where.Append("," +
			             "   CASE WHEN C.DisplayedPersonalNo IS NULL THEN LEFT(YEAR(C.BirthDate), 2) + CONVERT(VARCHAR, C.BirthDate, 12) ELSE " +
				             " C.DisplayedPersonalNo END AS DisplayedPersonalNo, C.Email "  
	        ); 
			where.Append(", C.HasDNumber");
			where.Append(", C.HasHNumber");
			where.Append(", C.HasFHNumber"); 
			where.Append(", B.DisplayedName AS BusinessDisplayedName, S.Tekst AS SchoolName "); 
			where.Append(", C.SchoolDistrictDescription, C.ImportedFromPRIVILIX "); 
			where.Append(", C.BoxNo"); 
			where.Append(lastNameSubQuery.ToString()); 
			where.Append(", C.Address1, C.Address2, C.City, C.PostalCode"); 
			where.Append(", C.Home, C.[Work], C.Fax, C.Mobile, C.Locked");
			where.Append(", C.AddressProtection");
			where.Append(" FROM (Patient C LEFT JOIN Guardian G1 ON G1.Patient_ID = C.ActorID AND G1.GuardianType = 1 LEFT JOIN Guardian G2 ON G2.Patient_ID = C.ActorID AND G2.GuardianType = 2 LEFT JOIN (MainActor inner join EmployeeActor on MainActor.ActorID = EmployeeActor.ActorID) ON C.RespEmployee_ID = EmployeeActor.ActorID)  " +
			             " LEFT JOIN MainActor B ON C.RespBusiness_ID = B.ActorID LEFT JOIN Skolekretser S ON C.School_ID = S.Nr ");
			
			where.Append(guardianSubQueryWhereClause.ToString());
			where.Append(" WHERE NOT C.CustomerNo IS NULL ");
			where.Append(patientQueryWhereClause.ToString());
			where.Append(phoneQueryWhereClause.ToString());
			where.Append(lastNameQueryWhereClause.ToString());
			where.Append(lastNameSubQueryWhereClause.ToString());
			
			
			// Patients with no responsible business are kept alongside those of the given
			// business.
			if (businessId > -1)
				where.Append(" AND (RespBusiness_ID is null or RespBusiness_ID = " + businessId + ")");
			
			
			
			if (employeeId > -1)
			{
				where.Append(" AND RespEmployee_ID = " + employeeId);
			}
			
			
			where.Append(orderByStatement.ToString());
			
			return where.ToString();
		}
		
		
		
		/// <summary>
		/// Returns expression, operand and parameter name separated by spaces, with the expression
		/// shaped by the condition's Function in EvaluatedExpression.
		/// </summary>
		private string CreateParametrizedCondition(Condition condition, string tableAlias, string columnName, string paramterName)
		{
			return string.Format("{0} {1} {2}", EvaluatedExpression(tableAlias, columnName, condition),  condition.Operand(), paramterName);
		}
		
		/// <summary>
		/// An empty alias gives the bare column name. Conditions whose Function is Left or Right
		/// throw NotSupportedException on every path that calls this method. The default case wraps
		/// the column in ISNULL(column, '') so that NULL compares as an empty string.
		/// </summary>
		private string EvaluatedExpression(string tableAlias, string columnName, Condition condition)
		{
			string tablePrefix = "";

			if (tableAlias != "")
				tablePrefix = tableAlias + ".";

			switch(condition.Function)
			{
				case CondFunctionType.Left: 
					throw new NotSupportedException("Code execution should not get to this point.");

				case CondFunctionType.Right:
					throw new NotSupportedException("Code execution should not get to this point.");

				case CondFunctionType.Year:
					return " YEAR(" + tablePrefix + columnName + ") ";

				case CondFunctionType.Month:
					return " MONTH(" + tablePrefix + columnName + ") ";

				case CondFunctionType.Day:
					return " DAY(" + tablePrefix + columnName + ") ";

				case CondFunctionType.RemoveWhiteSpace:
					return string.Format("REPLACE(REPLACE({0}{1}, ' ', ''), '-', '')", tablePrefix, columnName);
				
				default:
					return " ISNULL(" + tablePrefix + columnName + ", '') ";

			}
		}
		
		/// <summary>
		/// A parameter is made for every condition, including AddressProtection conditions, whose
		/// case never writes the parameter name into the query text.
		/// </summary>
		public IEnumerable<SqlParameter> GetParameters(Conditions conditions)
		{

			var parameters = new List<SqlParameter>();
			
			foreach (Condition condition in conditions) {
				
				parameters.Add(new SqlParameter { ParameterName = condition.Parametername(), Value = condition.Value });
			}
			
			return parameters;
		}
	}
}
