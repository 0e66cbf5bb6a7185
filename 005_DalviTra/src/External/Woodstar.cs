/*
 * Reads reference data and barcode scans from the Woodstar database, whose connection string comes
 * from the WoodStarConnection setting. Products, Locations and Varieties each fill a named
 * DataTable with active or undeleted rows, giving the ID as text and sorting by name. ScanData
 * splits a ten-character barcode into payroll and unit numbers and finds the latest matching scan
 * within a recent time window. It returns that scan as a ScannedInfo. Each method wraps failures
 * in a new exception with a location tag added to the message.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace DalviTra.External
{
    public class Woodstar
    {
        /// <summary>
        /// The result of ScanData: HasValue is true only when a scan row was found, and ErrorText
        /// is set only for a barcode of the wrong length.
        /// </summary>
        public struct ScannedInfo
        {
            public Product Product;
            public Field Field;
            public Variety Variety;
            public DateTime TrayDate;
            public string ErrorText;
            public bool HasValue;
        }

        public static DataTable Products()
        {
            DataTable dt = new DataTable("Products");
            try
            {
                // Returns at most 1000 active tasks, with the task ID converted to text as ID and
                // the description as Name.
                SqlDataAdapter da = new SqlDataAdapter("SELECT TOP (1000) CONVERT(Varchar(50), [TaskID]) AS [ID], [Description] AS [Name] FROM [dbo].[Tasks] WHERE [Active] = 1 ORDER BY [Description] ASC", Settings.Setting("WoodStarConnection"));

                da.Fill(dt);

            }
            catch (Exception exc)
            {
                throw new Exception(exc.Message + Environment.NewLine + "DalviTra.External.Woodstar.Products", exc);
            }
            return dt;
        }

        public static DataTable Locations()
        {
            DataTable dt = new DataTable("Locations");
            try
            {
                // Each location also carries its YearSeason beside ID and Name.
                SqlDataAdapter da = new SqlDataAdapter(@"SELECT CONVERT(Varchar(50), [LocationID]) AS [ID], [Name], [YearSeason] FROM [dbo].[Locations] WHERE [Active] = 1 ORDER BY [Name] ASC", Settings.Setting("WoodStarConnection"));

                da.Fill(dt);

            }
            catch (Exception exc)
            {
                throw new Exception(exc.Message + Environment.NewLine + "DalviTra.External.Woodstar.Locations", exc);
            }

            return dt;

        }
        public static DataTable Varieties()
        {
            DataTable dt = new DataTable("Varieties");
            try
            {
                // Varieties are filtered on Deleted = 0 rather than on an Active flag.
                SqlDataAdapter da = new SqlDataAdapter(@"SELECT CONVERT(Varchar(50), [VarietyID]) AS [ID], [Name] FROM [dbo].[Varieties] WHERE [Deleted] = 0 ORDER BY [Name] ASC", Settings.Setting("WoodStarConnection"));

                da.Fill(dt);

            }
            catch (Exception exc)
            {
                throw new Exception(exc.Message + Environment.NewLine + "DalviTra.External.Woodstar.Locations", exc);
            }

            return dt;

        }

        public static ScannedInfo ScanData(string Barcode)
        {
            SqlConnection c = new SqlConnection(Settings.Setting("WoodStarConnection"));
            ScannedInfo si = new ScannedInfo();

            try
            {
                si.HasValue = false;

                // A barcode of any other length returns at once, with ErrorText set and HasValue
                // false, without querying the database.
                if (Barcode.Length != 10)
                {
                    si.ErrorText = DalviTra.Localistaion.Strings.IncorrectBarcodeWoodstar;
                    return si;
                }

                // Character 0 is skipped; characters 1 to 4 are the payroll ID and 5 to 9 the
                // unit, e.g. "0123400056" gives payroll "1234" and unit 56. Non-digit unit text
                // makes Convert.ToInt32 throw, which is wrapped below.
                string strPayroll = Barcode.Substring(1, 4);
                int UnitScanned = Convert.ToInt32(Barcode.Substring(5, 5));


                StringBuilder sb = new StringBuilder();
                sb.AppendLine("SELECT TOP 1");
                sb.AppendLine("[dbo].[RawScanData].[ScanDT] AS [Scanned Date],");
                sb.AppendLine("[dbo].[Locations].[LocationID],");
                sb.AppendLine("[dbo].[Locations].[Name] AS [Location],");
                sb.AppendLine("[dbo].[Tasks].[TaskID] AS [ProductID],");
                sb.AppendLine("[dbo].[Tasks].[Description] AS [Product],");
                sb.AppendLine("[dbo].[Varieties].[VarietyID] AS [VarietyID],");
                sb.AppendLine("[dbo].[Varieties].[Name] AS [Variety]");
                sb.AppendLine("FROM [dbo].[RawScanData]");
                sb.AppendLine("INNER JOIN [dbo].[Employees] ON [dbo].[RawScanData].[EmployeeID] = [dbo].[Employees].[EmployeeID]");
                sb.AppendLine("INNER JOIN [dbo].[BookingSessionLocationTasks] ON [dbo].[BookingSessionLocationTasks].[BookingSessionLocationTaskID] = [dbo].[RawScanData].[BookingSessionLocationTaskID]");
                sb.AppendLine("INNER JOIN [dbo].[Tasks] ON [dbo].[BookingSessionLocationTasks].[TaskID] = [dbo].[Tasks].[TaskID]");
                // LEFT JOINs keep a scan whose task has no location or variety; those IDs then
                // come back as DBNull.
                sb.AppendLine("LEFT JOIN [dbo].[BookingSessionLocations] ON [dbo].[BookingSessionLocationTasks].[BookingSessionLocationID] = [dbo].[BookingSessionLocations].[BookingSessionLocationID]");
                sb.AppendLine("LEFT JOIN [dbo].[Locations] ON [dbo].[BookingSessionLocations].[LocationID] = [dbo].[Locations].[LocationID]");
                sb.AppendLine("LEFT JOIN [dbo].[Varieties] ON [dbo].[Locations].[VarietyID] = [dbo].[Varieties].[VarietyID]");
                sb.AppendLine("WHERE");
                sb.AppendLine("[dbo].[Employees].[PayrollID] = @PayrollID");
                sb.AppendLine("AND");
                sb.AppendLine("[dbo].[RawScanData].[UnitScanned] = @UnitScanned");
                sb.AppendLine("AND");
                // Only scans at or after now plus @DateThresholdHours match, and the highest
                // RawScanDataID wins.
                sb.AppendLine("[dbo].[RawScanData].[ScanDT] >= DATEADD(Hour, @DateThresholdHours, GetDate())");
                sb.AppendLine("ORDER BY");
                sb.AppendLine("[dbo].[RawScanData].[RawScanDataID] DESC");

                SqlCommand cmd = new SqlCommand(sb.ToString(), c);
                cmd.Parameters.AddWithValue("@PayRollID", strPayroll);
                cmd.Parameters.AddWithValue("@UnitScanned", UnitScanned);

                int dateThreshold;
                // An unreadable setting gives a two-hour window. A positive value is negated so
                // the window always looks back, e.g. 6 becomes -6, covering the last six hours.
                if (int.TryParse(Settings.Setting("Woodstar_DateThresholdHours"), out dateThreshold) == false) { dateThreshold = -2; }

                if (dateThreshold > 0) { dateThreshold = -dateThreshold; }
                cmd.Parameters.AddWithValue("@DateThresholdHours", dateThreshold);

                c.Open();
                SqlDataReader sdr = cmd.ExecuteReader();
                // TOP 1 returns at most one row, so the loop body runs at most once.
                while (sdr.Read())
                {
                    // A DBNull ID from the left joins becomes an empty string through ToString.
                    si.Field = new Field(sdr["LocationID"].ToString());
                    si.Product = new Product(null, sdr["ProductID"].ToString());
                    si.Variety = new Variety(sdr["VarietyID"].ToString());
                    si.TrayDate = (DateTime)sdr["Scanned Date"];

                    si.HasValue = true;

                }

            }

            catch (Exception exc)
            {
                throw new Exception(exc.Message + Environment.NewLine + "DalviTra.External.Woodstar.ScanData", exc);
            }
            finally
            {
                // The connection is closed whether the query succeeded, failed, or returned early
                // on a bad length.
                c.Close();
            }

            return si;
        }


    }
}
