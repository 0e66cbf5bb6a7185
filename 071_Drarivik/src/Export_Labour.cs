/*
 * Runs two reporting stored procedures over a whole-day date range and returns their rows as
 * DataTables. The first can filter by gang, then fills blank task descriptions from the product
 * group with a localised packing word and drops that column. Both rethrow any failure with the
 * method name appended to the message.
 */
using Drarivik.Localisation;
using System;
using System.Data;
using System.Data.SqlClient;
using DalviTra;

namespace Drarivik
{
	public class Export_Labour
	{
		public static DataTable Labour_Export_Accuman_Format(DateTime DateFrom, DateTime DateTo, Guid Gang)
		{
			DataTable dt = new DataTable();
			SqlDataAdapter da = null;

			try
			{
				da = new SqlDataAdapter("rppsp_REPORTING_Labour_Acuuman_Export", Database_Connection.ConnectionString);
				{
					da.SelectCommand.CommandType = CommandType.StoredProcedure;
					da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
					// Stretches the end to its last second, so 5 March 10:00 becomes 5 March
					// 23:59:59 and the final day is fully included.
					da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));

					// An empty Guid means people in no gang, so the parameter is left off and the
					// procedure's own default applies.
					if (Gang != Guid.Empty)
					{
						da.SelectCommand.Parameters.AddWithValue("@Gang", Gang);
					}
				}

				da.Fill(dt);

				//constants
				string txt_packing = Strings.Packing;

				foreach (DataRow r in dt.Select("[TaskDes] = ''"))
				{
					// A blank task in product group X becomes the packing word followed by X.
					r["TaskDes"] = string.Format("{0} {1}", txt_packing, r["Product Group"]);
				}

				// Dropped only after the loop, which still reads it.
				dt.Columns.Remove("Product Group");
			}
			catch (Exception ex)
			{
				throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Export_Labour.Labour_Export_Accuman_Format"), ex);
			}

			return dt;
		}

		public static DataTable Labour_Export_Accuman_Format_Unit_Cost(DateTime DateFrom, DateTime DateTo)
		{
			DataTable dt = new DataTable();

			try
			{
				SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_Labour_Acuuman_Export_Unit_Cost", Database_Connection.ConnectionString);
				{
					da.SelectCommand.CommandType = CommandType.StoredProcedure;
					da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
					da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));
				}

				da.Fill(dt);
			}
			catch (Exception ex)
			{
				throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Export_Labour.Labour_Export_Accuman_Format_Unit_Cost"), ex);
			}

			return dt;
		}
	}
}
