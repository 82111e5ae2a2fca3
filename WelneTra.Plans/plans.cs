/*
 * Reads plan-rate data for one IMO and state through static OLE DB queries against the caller's
 * open connection, and shapes the rows for the caller: lists of Parameter label/value pairs,
 * single default values, or nested lookup tables. Each method builds its SQL text, binds the IMO
 * and state as positional "?" parameters, reads the rows, and closes its reader before returning
 * or throwing. The option queries join plans_by_state, plan_options and plans and keep only rows
 * where each of these tables has isActive = 1. The methods share no state, so they can be called
 * in any order.
 */
using System;
using System.Text;
using System.Data.OleDb;
using System.Collections;

namespace WelneTra
{
	public class Plans
	{
		public Plans()
		{
		}

		public static ArrayList GetCoinsuranceOptions(ref Database database, IMO IMO, string state, int planId)
		{
			string strSQL;
			OleDbCommand command;
			OleDbDataReader oleReader;
			ArrayList arList = new ArrayList();

			strSQL = "SELECT coinsurance, coinsurance_formatted, COUNT(*) FROM " +
			"(SELECT po.coinsurance, pcc.coinsurance As coinsurance_formatted, pcc.sort FROM (((rates_plans_by_state ps " +
			"INNER JOIN rates_plan_options po ON ps.planOptionId = po.planOptionId) " +
			"INNER JOIN rates_plans pl ON po.planId = pl.planId) " +
			"INNER JOIN rates_plan_coinsurance_codes pcc ON po.coinsurance = pcc.code) " +
			"WHERE ps.isActive = 1 AND pl.isActive = 1 AND po.isActive = 1 AND ps.imo = ? AND " +
			"ps.state = ? AND pl.planId = " + planId + ") As options GROUP BY coinsurance, coinsurance_formatted, sort ORDER BY sort";

			// Query text, binding and reading are repeated in each method below; only the columns
			// and the Parameter built from each row differ.
			command = new OleDbCommand(strSQL, database.connection);
			// OLE DB matches "?" placeholders by position, not by name, so these two calls must
			// follow the order of ps.imo and ps.state in the SQL. A null state is bound as an
			// empty string.
			command.Parameters.AddWithValue("?", IMO.ToString());
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			oleReader = command.ExecuteReader();

			if (oleReader.HasRows)
			{
				while (oleReader.Read())
				{
					// The GROUP BY collapses duplicate option rows into one entry per coinsurance
					// code. Each Parameter takes the formatted text from the codes table first and
					// the raw code second, in the codes table's sort order.
					arList.Add(new Parameter(oleReader.GetString(oleReader.GetOrdinal("coinsurance_formatted")), oleReader.GetString(oleReader.GetOrdinal("coinsurance"))));
				}
			}

			oleReader.Close();

			return arList;
		}

		public static ArrayList GetDeductibleOptions(ref Database database, IMO IMO, string state, int planId)
		{
			string strSQL;
			OleDbCommand command;
			OleDbDataReader oleReader;
			ArrayList arList = new ArrayList();

			strSQL = "SELECT deductible, deductible_formatted, COUNT(*) FROM " +
			"(SELECT po.deductible, pdc.deductible As deductible_formatted, pdc.sort FROM (((rates_plans_by_state ps " +
			"INNER JOIN rates_plan_options po ON ps.planOptionId = po.planOptionId) " +
			"INNER JOIN rates_plans pl ON po.planId = pl.planId) " +
			"INNER JOIN rates_plan_deductible_codes pdc ON po.deductible = pdc.code) " +
			"WHERE ps.isActive = 1 AND pl.isActive = 1 AND po.isActive = 1 AND ps.imo = ? AND " +
			"ps.state = ? AND pl.planId = " + planId + ") As options GROUP BY deductible, deductible_formatted, sort ORDER BY sort";

			command = new OleDbCommand(strSQL, database.connection);
			command.Parameters.AddWithValue("?", IMO.ToString());
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			oleReader = command.ExecuteReader();

			if (oleReader.HasRows)
			{
				while (oleReader.Read())
				{
					// Builds the same shape as the coinsurance list, using the deductible codes
					// table.
					arList.Add(new Parameter(oleReader.GetString(oleReader.GetOrdinal("deductible_formatted")), oleReader.GetString(oleReader.GetOrdinal("deductible"))));
				}
			}

			oleReader.Close();

			return arList;
		}

		public static ArrayList GetDeductibleAndCoinsuranceOptions(ref Database database, IMO IMO, string state, int planId, char hsaDelimiter)
		{
			string strSQL;
			OleDbCommand command;
			OleDbDataReader oleReader;
			ArrayList arList = new ArrayList();

			strSQL = "SELECT deductible, deductible_formatted, coinsurance, coinsurance_formatted, COUNT(*) FROM " +
			"(SELECT po.deductible, pdc.deductible As deductible_formatted, po.coinsurance, pcc.coinsurance As coinsurance_formatted, " +
			"pcc.sort As deductible_sort, pdc.sort As coinsurance_sort " +
			"FROM ((((rates_plans_by_state ps INNER JOIN rates_plan_options po ON ps.planOptionId = po.planOptionId) " +
			"INNER JOIN rates_plans pl ON po.planId = pl.planId) INNER JOIN rates_plan_deductible_codes pdc ON po.deductible = pdc.code) " +
			"INNER JOIN rates_plan_coinsurance_codes pcc ON po.coinsurance = pcc.code) WHERE ps.isActive = 1 AND pl.isActive = 1 AND " +
			"po.isActive = 1 AND ps.imo = ? AND ps.state = ? AND pl.planId = " + planId + ") " +
			"GROUP BY deductible, deductible_formatted, coinsurance, coinsurance_formatted, deductible_sort, coinsurance_sort " +
			"ORDER BY deductible_sort, coinsurance_sort";

			command = new OleDbCommand(strSQL, database.connection);
			command.Parameters.AddWithValue("?", IMO.ToString());
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			oleReader = command.ExecuteReader();

			if (oleReader.HasRows)
			{
				while (oleReader.Read())
				{
					// Label and value join both pieces: the label reads "formatted deductible /
					// formatted coinsurance", and the value is the raw deductible code, then
					// hsaDelimiter, then the raw coinsurance code. Splitting the value on that
					// delimiter gives the two codes back.
					arList.Add(new Parameter(oleReader.GetString(oleReader.GetOrdinal("deductible_formatted")) + " / " + oleReader.GetString(oleReader.GetOrdinal("coinsurance_formatted")), oleReader.GetString(oleReader.GetOrdinal("deductible")) + Convert.ToString(hsaDelimiter) + oleReader.GetString(oleReader.GetOrdinal("coinsurance"))));
				}
			}

			oleReader.Close();

			return arList;
		}

		public static string GetDefaultCoinsurance(ref Database database, IMO IMO, string state, string spsSex, int depCnt, int planId)
		{
			string strSQL;
			string strFamilyType = "I";
			OleDbCommand command;
			object val;

			// A dependant, or any spsSex other than "-", selects the "F" default row. For example,
			// depCnt 0 with spsSex "-" stays "I", and depCnt 0 with spsSex "F" becomes "F".
			if (depCnt > 0)
			{
				strFamilyType = "F";
			}
			else if (spsSex != "-")
			{
				strFamilyType = "F";
			}

			// The row for the given state and the 'XX' row both match. TOP 1 with ORDER BY state
			// takes whichever sorts first, so for "TX" the state row wins over the 'XX' row.
			strSQL = "SELECT TOP 1 IIF(ISNULL(coinsurance), '', coinsurance) FROM rates_plan_defaults WHERE imo = ? AND state IN (?, 'XX') AND " +
				"familyType = '" + strFamilyType + "' AND planId = " + planId + " ORDER BY state";

			command = new OleDbCommand(strSQL, database.connection);
			command.Parameters.AddWithValue("?", IMO.ToString());
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			val = command.ExecuteScalar();

			// Gives null when no default row matches, and an empty string when the row exists but
			// its coinsurance is null.
			return val == null ? null : Convert.ToString(val);
		}

		public static string GetDefaultDeductible(ref Database database, IMO IMO, string state, string spsSex, int depCnt, int planId)
		{
			string strSQL;
			string strFamilyType = "I";
			OleDbCommand command;
			object val;

			// Chooses the family type by the same rule as GetDefaultCoinsurance.
			if (depCnt > 0)
			{
				strFamilyType = "F";
			}
			else if (spsSex != "-")
			{
				strFamilyType = "F";
			}

			strSQL = "SELECT TOP 1 IIF(ISNULL(deductible), '', deductible) FROM rates_plan_defaults WHERE imo = ? AND state IN (?, 'XX') AND " +
				"familyType = '" + strFamilyType + "' AND planId = " + planId + " ORDER BY state";

			command = new OleDbCommand(strSQL, database.connection);
			command.Parameters.AddWithValue("?", IMO.ToString());
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			val = command.ExecuteScalar();

			// Gives null when no row matches, and an empty string when the row exists but its
			// deductible is null.
			return val == null ? null : Convert.ToString(val);
		}

		public static int GetDefaultPlanId(ref Database database, IMO IMO, string state, string spsSex, int depCnt)
		{
			string strSQL;
			string strFamilyType = "I";
			OleDbCommand command;
			object val;

			if (depCnt > 0)
			{
				strFamilyType = "F";
			}
			else if (spsSex != "-")
			{
				strFamilyType = "F";
			}

			// This query has no planId filter, so it gives the first default row for the IMO,
			// state or 'XX', and family type.
			strSQL = "SELECT TOP 1 IIF(ISNULL(planId), 0, planId) FROM rates_plan_defaults WHERE imo = ? AND state IN (?, 'XX') AND " +
				"familyType = '" + strFamilyType + "' ORDER BY state";

			command = new OleDbCommand(strSQL, database.connection);
			command.Parameters.AddWithValue("?", IMO.ToString());
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			val = command.ExecuteScalar();

			// Both cases fold to 0: ExecuteScalar gives null when no row matches, Convert.ToInt32
			// turns that null into 0, and IIF gives 0 when the stored planId is null.
			return Convert.ToInt32(val);
		}

		public static Hashtable GetOopMax(ref Database database, IMO IMO, string state)
		{
			string strSQL, stCoinsurance, stDeductible, stOopMax, stPlanId;
			OleDbCommand command;
			OleDbDataReader oleReader;
			Hashtable htOopMax = new Hashtable();

			// No GROUP BY is used here; duplicate combinations are removed while the nested table
			// is built. The two code-table joins keep only options whose coinsurance and
			// deductible codes exist in those tables.
			strSQL = "SELECT pl.planId, po.coinsurance, po.deductible, po.oopLimit FROM ((((rates_plans pl INNER JOIN rates_plan_options po ON pl.planId = po.planId) " +
			"INNER JOIN rates_plan_coinsurance_codes pcc ON po.coinsurance = pcc.code) INNER JOIN rates_plan_deductible_codes pdc ON po.deductible = pdc.code) " +
			"INNER JOIN rates_plans_by_state ps ON po.planOptionId = ps.planOptionId) WHERE pl.isActive = 1 AND po.isActive = 1 AND ps.isActive = 1 AND " +
			"ps.state = ? AND ps.imo = ? ORDER BY pl.planId, pcc.sort, pdc.sort";

			command = new OleDbCommand(strSQL, database.connection);
			// The state is bound before the IMO because ps.state comes first in this WHERE clause.
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			command.Parameters.AddWithValue("?", IMO.ToString());
			oleReader = command.ExecuteReader();

			if (oleReader.HasRows)
			{
				while (oleReader.Read())
				{
					// planId is read as an Int32 and used as a string key, so callers must look it
					// up with a string such as "12", not the integer 12.
					stPlanId = oleReader.GetInt32(oleReader.GetOrdinal("planId")).ToString();
					stCoinsurance = oleReader.GetString(oleReader.GetOrdinal("coinsurance"));
					stDeductible = oleReader.GetString(oleReader.GetOrdinal("deductible"));
					stOopMax = oleReader.GetString(oleReader.GetOrdinal("oopLimit"));

					// The result is nested as planId, then coinsurance code, then deductible code,
					// giving the oopLimit text. Missing inner tables are created as rows arrive.
					if (!htOopMax.ContainsKey(stPlanId))
					{
						htOopMax.Add(stPlanId, new Hashtable());
					}

					Hashtable htPlan = (Hashtable)htOopMax[stPlanId];

					if (!htPlan.ContainsKey(stCoinsurance))
					{
						htPlan.Add(stCoinsurance, new Hashtable());
					}

					Hashtable htCoinsurance = (Hashtable)htPlan[stCoinsurance];

					// If a combination repeats, the first row in the ORDER BY sequence keeps its
					// value and later rows are skipped.
					if (!htCoinsurance.ContainsKey(stDeductible))
					{
						htCoinsurance.Add(stDeductible, stOopMax);
					}
				}
			}

			oleReader.Close();
			return htOopMax;
		}

		public static ArrayList GetPlanOptions(ref Database database, IMO IMO, string state, string spsSex, int depCnt, bool childQuote = false)
		{
			string strSQL;
			OleDbCommand command;
			OleDbDataReader oleReader;
			ArrayList arList = new ArrayList();
			bool bEmployeeOnly;

			// For a child quote, only dependants decide the quote type. Otherwise both spouse and
			// dependants count. For example, childQuote false, spsSex "M" and depCnt 0 gives a
			// family quote.
			if (childQuote)
			{
				bEmployeeOnly = (depCnt == 0);
			}
			else
			{
				bEmployeeOnly = (spsSex == "-" & depCnt == 0);
			}

			strSQL = "SELECT planId, name, singleQuote, familyQuote, basicQuote, childQuote, sort, COUNT(*) FROM " +
			"(SELECT po.planId, pl.name, pl.singleQuote, pl.familyQuote, pl.basicQuote, pl.childQuote, pl.sort FROM ((rates_plans_by_state ps " +
			"INNER JOIN rates_plan_options po ON ps.planOptionId = po.planOptionId) " +
			"INNER JOIN rates_plans pl ON po.planId = pl.planId) " +
			"WHERE ps.isActive = 1 AND pl.isActive = 1 AND ps.state = ? AND ps.imo = ?) As options WHERE 1=1 ";

			if (bEmployeeOnly)
			{
				strSQL = strSQL + " AND singleQuote = 1";
			}
			else
			{
				strSQL = strSQL + " AND familyQuote = 1";
			}

			if (childQuote)
			{
				strSQL = strSQL + " AND childQuote = 1";
			}
			else
			{
				strSQL = strSQL + " AND basicQuote = 1";
			}

			// COUNT(*) with GROUP BY returns each plan once, however many state option rows it
			// has.
			strSQL = strSQL + " GROUP BY planId, name, singleQuote, familyQuote, basicQuote, childQuote, sort ORDER BY sort";

			command = new OleDbCommand(strSQL, database.connection);
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			command.Parameters.AddWithValue("?", IMO.ToString());
			oleReader = command.ExecuteReader();

			if (oleReader.HasRows)
			{
				while (oleReader.Read())
				{
					// Each Parameter takes the plan name first and the planId text second.
					arList.Add(new Parameter(oleReader.GetString(oleReader.GetOrdinal("name")), oleReader.GetInt32(oleReader.GetOrdinal("planId")).ToString()));
				}
			}
			else
			{
				// The reader is closed before the exception so it does not stay open on the shared
				// connection.
				oleReader.Close();
				throw new Exception("No plans available in " + state);
			}

			oleReader.Close();

			return arList;
		}

		public static Parameter GetPlanPdfInfo(ref Database database, string state, int planId)
		{
			string strSQL;
			Parameter prm;
			OleDbCommand command;
			OleDbDataReader oleReader;

			// Matches PDF info through the plan's planTypeId, so every plan of the same type
			// shares these rows.
			strSQL = "SELECT pdf.page, dl.file FROM ((rates_plans_pdf_info pdf " +
			"INNER JOIN rates_document_library dl ON pdf.documentId = dl.documentId) " +
			"INNER JOIN rates_plans pl ON pdf.planTypeId = pl.planTypeId) " +
			"WHERE dl.isActive = 1 AND pdf.state = ? AND pl.planId = " + planId;

			command = new OleDbCommand(strSQL, database.connection);
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			oleReader = command.ExecuteReader();

			prm = null;

			if (oleReader.HasRows)
			{
				// Only the first matching row is used.
				if (oleReader.Read())
				{
					// GetByte requires the page column to be stored as a byte value. The page
					// number becomes the first Parameter argument and the file name the second.
					prm = new Parameter(Convert.ToString(oleReader.GetByte(oleReader.GetOrdinal("page"))), oleReader.GetString(oleReader.GetOrdinal("file")));
				}
			}
			else
			{
				// A missing PDF entry is reported as an exception, not as a null result.
				oleReader.Close();
				throw new Exception("No plan PDF information is available");
			}

			oleReader.Close();
			return prm;
		}

		public static Hashtable GetStopLoss(ref Database database, IMO IMO, string state)
		{
			string strSQL, stCoinsurance, stDeductible, stStopLoss, stPlanId;
			OleDbCommand command;
			OleDbDataReader oleReader;
			Hashtable htStopLoss = new Hashtable();

			// Same joins, ordering and nesting as GetOopMax, but the leaf value is the stopLoss
			// text.
			strSQL = "SELECT pl.planId, po.coinsurance, po.deductible, po.stopLoss FROM ((((rates_plans pl INNER JOIN rates_plan_options po ON pl.planId = po.planId) " +
			"INNER JOIN rates_plan_coinsurance_codes pcc ON po.coinsurance = pcc.code) INNER JOIN rates_plan_deductible_codes pdc ON po.deductible = pdc.code) " +
			"INNER JOIN rates_plans_by_state ps ON po.planOptionId = ps.planOptionId) WHERE pl.isActive = 1 AND po.isActive = 1 AND ps.isActive = 1 AND " +
			"ps.state = ? AND ps.imo = ? ORDER BY pl.planId, pcc.sort, pdc.sort";

			command = new OleDbCommand(strSQL, database.connection);
			command.Parameters.AddWithValue("?", state ?? string.Empty);
			command.Parameters.AddWithValue("?", IMO.ToString());
			oleReader = command.ExecuteReader();

			if (oleReader.HasRows)
			{
				while (oleReader.Read())
				{
					stPlanId = oleReader.GetInt32(oleReader.GetOrdinal("planId")).ToString();
					stCoinsurance = oleReader.GetString(oleReader.GetOrdinal("coinsurance"));
					stDeductible = oleReader.GetString(oleReader.GetOrdinal("deductible"));
					stStopLoss = oleReader.GetString(oleReader.GetOrdinal("stopLoss"));

					if (!htStopLoss.ContainsKey(stPlanId))
					{
						htStopLoss.Add(stPlanId, new Hashtable());
					}

					Hashtable htPlan = (Hashtable)htStopLoss[stPlanId];

					if (!htPlan.ContainsKey(stCoinsurance))
					{
						htPlan.Add(stCoinsurance, new Hashtable());
					}

					Hashtable htCoinsurance = (Hashtable)htPlan[stCoinsurance];

					// As in GetOopMax, the first row for a combination keeps its value.
					if (!htCoinsurance.ContainsKey(stDeductible))
					{
						htCoinsurance.Add(stDeductible, stStopLoss);
					}
				}
			}

			oleReader.Close();
			return htStopLoss;
		}
	}
}
