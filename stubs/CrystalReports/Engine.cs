// Stands in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): a report keeps its
// template name, parameters, text objects, data source and database log-on; exporting or printing it
// renders them as plain text (see Render.cs). The .rpt templates themselves are not read.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
        public string FileName { get; set; }
        public ReportDefinition ReportDefinition { get; } = new ReportDefinition();
        public DataDefinition DataDefinition { get; } = new DataDefinition();
        public Database Database { get; } = new Database();
        public DataSourceConnections DataSourceConnections { get; } = new DataSourceConnections { new ConnectionInfo() };

        internal virtual string TemplateName => FileName;

        // The template file is not opened: only its path is kept.
        public void Load(string filename) => FileName = filename;

        // Closing lets go of the data source that the report was given.
        public void Close() => Database.Tables.Clear();

        public void SetParameterValue(string name, object val)
        {
            var field = DataDefinition.ParameterFields.Find(p => string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase));
            if (field == null) DataDefinition.ParameterFields.Add(field = new ParameterField { Name = name });
            ((ParameterField)field).Value = val;
        }

        public void SetDataSource(DataTable dataTable)
        {
            Database.Tables.Clear();
            Database.Tables.Add(new Table { Name = dataTable.TableName, Data = dataTable });
        }

        public void SetDatabaseLogon(string user, string password, string server, string database)
        {
            foreach (IConnectionInfo con in DataSourceConnections)
            {
                con.SetConnection(server, database, con.IntegratedSecurity);
                con.SetLogon(user, password);
            }
        }

        public void ExportToDisk(ExportFormatType formatType, string fileName) => File.WriteAllBytes(fileName, Render.Pdf(this));

        public Stream ExportToStream(ExportFormatType formatType) => new MemoryStream(Render.Pdf(this));

        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN) => Render.Print(this, nCopies, collated, startPageN, endPageN);
    }

    public class ReportClass : ReportDocument
    {
        public virtual string ResourceName { get; set; }
        public virtual bool NewGenerator { get; set; }
        public virtual string FullResourceName { get; set; }
        internal override string TemplateName => FileName ?? FullResourceName;
    }

    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();
        public ReportObjects ReportObjects { get; } = new ReportObjects();
    }

    public class Sections : List<Section> { }

    public class Section { public string Name { get; set; } }

    public abstract class ReportObject { public string Name { get; set; } }

    public class TextObject : ReportObject { public string Text { get; set; } }

    // Without the template its objects are unknown: a text object is made when first named and kept.
    public class ReportObjects : List<ReportObject>
    {
        public ReportObject this[string name]
        {
            get
            {
                var obj = Find(o => string.Equals(o.Name, name, StringComparison.OrdinalIgnoreCase));
                if (obj == null) Add(obj = new TextObject { Name = name });
                return obj;
            }
        }
    }

    public class DataDefinition
    {
        public List<IParameterField> ParameterFields { get; } = new List<IParameterField>();
    }

    public class Database { public Tables Tables { get; } = new Tables(); }

    public class Tables : List<Table> { }

    public class Table
    {
        public string Name { get; set; }
        public TableLogOnInfo LogOnInfo { get; private set; } = new TableLogOnInfo();
        internal DataTable Data { get; set; }

        public void ApplyLogOnInfo(TableLogOnInfo logOnInfo) => LogOnInfo = logOnInfo;

        // Opens a connection with the table's log-on, as the engine does before reading the table.
        public bool TestConnectivity()
        {
            var c = LogOnInfo.ConnectionInfo;
            var b = new SqlConnectionStringBuilder { DataSource = c.ServerName ?? "", InitialCatalog = c.DatabaseName ?? "", IntegratedSecurity = c.IntegratedSecurity };
            if (!c.IntegratedSecurity) { b.UserID = c.UserID ?? ""; b.Password = c.Password ?? ""; }
            try { using (var con = new SqlConnection(b.ConnectionString)) con.Open(); return true; }
            catch (SqlException) { return false; }
        }
    }

    public class EngineException : Exception { public EngineException(string message) : base(message) { } }

    public class DataSourceException : EngineException { public DataSourceException(string message) : base(message) { } }
}
