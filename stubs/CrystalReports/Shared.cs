// Stands in for the Crystal Reports engine: its shared types (CrystalDecisions.Shared) and the cached-report
// interface (CrystalDecisions.ReportSource) that the report code names.
using System;
using System.Collections.Generic;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Shared
{
    public enum ExportFormatType { PortableDocFormat = 5 }

    /// <summary>
    /// Empty in this stub; the real ExportOptions carries the export format and destination
    /// settings, so nothing can be set on it here.
    /// </summary>
    public class ExportOptions { }

    public class RequestContext { }

    public interface IParameterField { string Name { get; } }

    public class ParameterField : IParameterField
    {
        public string Name { get; set; }
        /// <summary>
        /// A single Value stands in for the real class's collection of current values.
        /// </summary>
        public object Value { get; set; }
    }

    public interface IConnectionInfo
    {
        bool IntegratedSecurity { get; }
        NameValuePairs2 LogonProperties { get; }
        void SetConnection(string server, string database, bool integratedSecurity);
        void SetLogon(string user, string password);
    }

    public class ConnectionInfo : IConnectionInfo
    {
        public string ServerName { get; set; }
        public string DatabaseName { get; set; }
        public string UserID { get; set; }
        public string Password { get; set; }
        public bool IntegratedSecurity { get; set; }
        public NameValuePairs2 LogonProperties { get; } = new NameValuePairs2();

        public void SetConnection(string server, string database, bool integratedSecurity)
        {
            ServerName = server; DatabaseName = database; IntegratedSecurity = integratedSecurity;
        }

        public void SetLogon(string user, string password) { UserID = user; Password = password; }
    }

    public class NameValuePairs2 : Dictionary<object, object>
    {
        public void Set(object name, object value) => this[name] = value;
    }

    public class DataSourceConnections : List<IConnectionInfo> { }

    public class TableLogOnInfo
    {
        public string TableName { get; set; }
        public ConnectionInfo ConnectionInfo { get; set; } = new ConnectionInfo();
    }
}

namespace CrystalDecisions.ReportSource
{
    public interface ICachedReport
    {
        bool IsCacheable { get; set; }
        bool ShareDBLogonInfo { get; set; }
        TimeSpan CacheTimeOut { get; set; }
        ReportDocument CreateReport();
        string GetCustomizedCacheKey(Shared.RequestContext request);
    }

    public static class CachedReportConstants
    {
        public static readonly TimeSpan DEFAULT_TIMEOUT = TimeSpan.FromHours(1);
    }
}
