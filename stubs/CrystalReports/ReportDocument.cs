// Stand-in for the Crystal Reports engine's ReportDocument: it keeps the report's parameters.
using System.Collections.Generic;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument
    {
        public Dictionary<string, object> Parameters { get; } = new Dictionary<string, object>();

        public void SetParameterValue(string Name, object Value)
        {
            Parameters[Name] = Value;
        }
    }
}
