// Stand-in for CrystalDecisions.Shared and CrystalDecisions.ReportSource (Crystal Reports' shared
// types): parameter values, sort direction, report-object kinds, log-on details and the cached-report
// interface, holding what the program sets on them and nothing more.
using System;
using System.Collections.Generic;

namespace CrystalDecisions.Shared
{
    public enum SortDirection
    {
        AscendingOrder = 1,
        DescendingOrder = 2
    }

    public enum ReportObjectKind
    {
        TextObject,
        SubreportObject
    }

    public interface IParameterField
    {
    }

    public abstract class ParameterValue
    {
    }

    public class ParameterDiscreteValue : ParameterValue
    {
        public object Value { get; set; }

        public override string ToString()
        {
            return Convert.ToString(Value);
        }
    }

    public class ParameterValues : List<ParameterValue>
    {
    }

    public class ConnectionInfo
    {
        public string ServerName { get; set; } = "";
        public string UserID { get; set; } = "";
        public string Password { get; set; } = "";
    }

    public class TableLogOnInfo
    {
        public ConnectionInfo ConnectionInfo { get; set; } = new ConnectionInfo();
    }

    // Only named in the report wrappers' ToolboxBitmap attribute.
    public class ExportOptions
    {
    }

    public class RequestContext
    {
    }
}

namespace CrystalDecisions.ReportSource
{
    public static class CachedReportConstants
    {
        public static readonly TimeSpan DEFAULT_TIMEOUT = TimeSpan.FromMinutes(10);
    }

    public interface ICachedReport
    {
        bool IsCacheable { get; set; }
        bool ShareDBLogonInfo { get; set; }
        TimeSpan CacheTimeOut { get; set; }
        CrystalDecisions.CrystalReports.Engine.ReportDocument CreateReport();
        string GetCustomizedCacheKey(CrystalDecisions.Shared.RequestContext request);
    }
}
