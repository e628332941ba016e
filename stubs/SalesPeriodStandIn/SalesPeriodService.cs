// Stand-in for the SalesPeriod SOAP web service (namespace http://salesperiod.com/), which can't
// be had here. It has only the operations the desktop client calls, working on in-memory data
// loaded from data.xml beside it. Every Sources, Triggers and Alerts row carries a ChangeStamp from
// one growing counter; the "timestamps" the client trades are these stamps.
using System.Data;
using System.ServiceModel;
using System.Xml.Serialization;

namespace SalesPeriodStandIn;

[XmlType(Namespace = "http://salesperiod.com/")]
public enum DataType { All, Order }

/// <summary>The data, its stamps, and every read and change, all under one lock.</summary>
public sealed class Store
{
    // Column order matters: the client reads ids by position (id first, parent id second).
    // "int" is Int32, "date" DateTime, "guid" Guid, anything else a string.
    static readonly (string Table, string Columns)[] Schema =
    {
        ("Users", "UserName Password UserId:guid SalesPeriodId:int"),
        ("Customers", "SalesPeriodId:int CustomerName FirstName MiddleInitial LastName Address Address2 City State PostalCode Country Telephone FaxNumber Email AccountStatus:int AccountMessage"),
        ("UserIds", "SalesPeriodId:int UserAlertTimeStamp:int UserTriggerTimeStamp:int UserSourceTimeStamp:int UserAlertId:int"),
        ("Sources", "OrderDetails_SalesPeriod_SourceId:int lnk_OrderDetails_SalesPeriodId:int Source_Name Source_Creator Source_CreationDateTime:date lnk_SourceStatusId:int lnk_SourceTypeId:int SourceStatusName ChangeStamp:int"),
        ("Triggers", "OrderDetails_SalesPeriod_Sources_TriggerId:int lnk_OrderDetails_SalesPeriod_SourceId:int Trigger_Name Trigger_Creator Trigger_CreationDateTime:date lnk_TriggerStatusId:int lnk_TriggerTypeId:int TriggerStatusName ChangeStamp:int"),
        ("Alerts", "OrderDetails_SalesPeriod_Sources_Triggers_AlertId:int lnk_OrderDetails_SalesPeriod_Sources_TriggerId:int Alert_CompanyName Alert_LastName Alert_FirstName SourceId:int Status:int Alert_Ani Alert_Address Alert_Address2 Alert_City Alert_State Alert_PostalCode Alert_Email Alert_Country Alert_IPAddress Alert_DateTimeStamp:date UniqueId1 UniqueId2 UniqueId3 lnk_AlertStateId:int lnk_AlertStatusId:int lnk_AlertTypeId:int ChangeStamp:int"),
    };

    const string SourceId = "OrderDetails_SalesPeriod_SourceId", TriggerId = "OrderDetails_SalesPeriod_Sources_TriggerId",
        AlertId = "OrderDetails_SalesPeriod_Sources_Triggers_AlertId", Stamp = "ChangeStamp";

    readonly object _gate = new();
    readonly DataSet _data = new("SalesPeriodData");
    int _lastStamp;

    public Store(string path)
    {
        foreach (var (table, columns) in Schema)
        {
            var t = _data.Tables.Add(table);
            foreach (var spec in columns.Split(' '))
            {
                var p = spec.Split(':');
                t.Columns.Add(p[0], (p.Length > 1 ? p[1] : "") switch
                {
                    "int" => typeof(int), "date" => typeof(DateTime), "guid" => typeof(Guid), _ => typeof(string)
                });
            }
        }
        _data.ReadXml(path, XmlReadMode.IgnoreSchema);
        _lastStamp = new[] { "Sources", "Triggers", "Alerts" }.SelectMany(n => _data.Tables[n].Rows.Cast<DataRow>())
            .Select(r => (int)r[Stamp]).DefaultIfEmpty(0).Max();
    }

    public string Summary()
    {
        lock (_gate)
            return $"{_data.Tables["Customers"].Rows.Count} customer(s), {Rows("Sources").Count()} sources, "
                 + $"{Rows("Triggers").Count()} triggers, {Rows("Alerts").Count()} alerts, last stamp {_lastStamp}";
    }

    IEnumerable<DataRow> Rows(string table) => _data.Tables[table].Rows.Cast<DataRow>();
    IEnumerable<DataRow> SourcesOf(int sp) => Rows("Sources").Where(r => (int)r["lnk_OrderDetails_SalesPeriodId"] == sp);
    IEnumerable<DataRow> TriggersOf(int sp)
    {
        var ids = SourcesOf(sp).Select(r => (int)r[SourceId]).ToHashSet();
        return Rows("Triggers").Where(r => ids.Contains((int)r["lnk_OrderDetails_SalesPeriod_SourceId"]));
    }
    IEnumerable<DataRow> AlertsOf(int sp)
    {
        var ids = SourcesOf(sp).Select(r => (int)r[SourceId]).ToHashSet();
        return Rows("Alerts").Where(r => ids.Contains((int)r["SourceId"]));
    }
    DataRow CustomerOf(Guid userId)
    {
        var u = Rows("Users").FirstOrDefault(r => (Guid)r["UserId"] == userId);
        return u == null ? null : Rows("Customers").FirstOrDefault(r => (int)r["SalesPeriodId"] == (int)u["SalesPeriodId"]);
    }
    DataRow Find(string table, string idColumn, int id) => Rows(table).FirstOrDefault(r => (int)r[idColumn] == id);
    int SalesPeriodOfSource(int sourceId) => (int)Find("Sources", SourceId, sourceId)["lnk_OrderDetails_SalesPeriodId"];
    static int MaxOf(IEnumerable<DataRow> rows, string column) => rows.Select(r => (int)r[column]).DefaultIfEmpty(0).Max();

    /// <summary>A table with the columns of the data table (less ChangeStamp) holding copies of rows.</summary>
    DataTable Copy(string table, IEnumerable<DataRow> rows)
    {
        var src = _data.Tables[table];
        var t = new DataTable(table);
        var columns = src.Columns.Cast<DataColumn>().Where(c => c.ColumnName != Stamp).ToList();
        foreach (var c in columns) t.Columns.Add(c.ColumnName, c.DataType);
        foreach (var r in rows) t.Rows.Add(columns.Select(c => r[c]).ToArray());
        t.AcceptChanges(); // as rows read from a database: sent as unchanged, not "inserted"
        return t;
    }

    // ---- operations of the web service ----

    public Guid? ValidateUser(string username, string password)
    {
        lock (_gate)
        {
            var u = Rows("Users").FirstOrDefault(r => (string)r["UserName"] == username && (string)r["Password"] == password);
            return u == null ? null : (Guid)u["UserId"];
        }
    }

    public DataSet GetCustomerInformation(Guid userId)
    {
        lock (_gate)
        {
            var c = CustomerOf(userId);
            var ds = new DataSet();
            ds.Tables.Add(Copy("Customers", c == null ? Enumerable.Empty<DataRow>() : new[] { c }));
            ds.Tables[0].TableName = "CustomerInformation";
            return ds;
        }
    }

    public (int Status, string Message) GetCustomerAccountStatus(Guid userId)
    {
        lock (_gate)
        {
            var c = CustomerOf(userId);
            return c == null ? (0, "No account was found for this user.") : ((int)c["AccountStatus"], (string)c["AccountMessage"]);
        }
    }

    public (int Alert, int Trigger, int Source) NewestStamps(int sp)
    {
        lock (_gate)
            return (MaxOf(AlertsOf(sp), Stamp), MaxOf(TriggersOf(sp), Stamp), MaxOf(SourcesOf(sp), Stamp));
    }

    public DataSet GetServerIds(int sp)
    {
        lock (_gate)
        {
            var t = new DataTable("ServerIds");
            foreach (var c in "ServerAlertTimeStamp UserAlertTimeStamp ServerSourceTimeStamp UserSourceTimeStamp ServerTriggerTimeStamp UserTriggerTimeStamp ServerAlertId UserAlertId".Split(' '))
                t.Columns.Add(c, typeof(int));
            var user = UserIdsRow(sp);
            var (a, tr, s) = NewestStamps(sp);
            t.Rows.Add(a, user["UserAlertTimeStamp"], s, user["UserSourceTimeStamp"], tr, user["UserTriggerTimeStamp"],
                       MaxOf(AlertsOf(sp), AlertId), user["UserAlertId"]);
            t.AcceptChanges();
            var ds = new DataSet();
            ds.Tables.Add(t);
            return ds;
        }
    }

    DataRow UserIdsRow(int sp)
    {
        var row = Rows("UserIds").FirstOrDefault(r => (int)r["SalesPeriodId"] == sp);
        return row ?? _data.Tables["UserIds"].Rows.Add(sp, 0, 0, 0, 0);
    }

    /// <summary>The client passes its alert, trigger and source timestamps (stamps), not ids.</summary>
    public void UpdateUserIds(int sp, int alertStamp, int triggerStamp, int sourceStamp)
    {
        lock (_gate)
        {
            var row = UserIdsRow(sp);
            row["UserAlertTimeStamp"] = alertStamp;
            row["UserTriggerTimeStamp"] = triggerStamp;
            row["UserSourceTimeStamp"] = sourceStamp;
            row["UserAlertId"] = MaxOf(AlertsOf(sp).Where(r => (int)r[Stamp] <= alertStamp), AlertId);
        }
    }

    public DataSet GetData(DataType dataType, int sp, int statusId,
        int fromSource, int uptoSource, bool newSources, int fromTrigger, int uptoTrigger, bool newTriggers,
        int fromAlert, int uptoAlert, bool newAlerts)
    {
        lock (_gate)
        {
            IEnumerable<DataRow> Pick(IEnumerable<DataRow> rows, bool hasNew, int from, int upto) =>
                dataType == DataType.All ? rows
                : hasNew ? rows.Where(r => (int)r[Stamp] > from && (int)r[Stamp] <= upto)
                : Enumerable.Empty<DataRow>();
            var ds = new DataSet();
            ds.Tables.Add(Copy("Sources", Pick(SourcesOf(sp), newSources, fromSource, uptoSource)));
            ds.Tables.Add(Copy("Triggers", Pick(TriggersOf(sp), newTriggers, fromTrigger, uptoTrigger)));
            ds.Tables.Add(Copy("Alerts", Pick(AlertsOf(sp), newAlerts, fromAlert, uptoAlert)
                .Where(r => (int)r["lnk_AlertStatusId"] != statusId)));
            return ds;
        }
    }

    static IEnumerable<int> Ids(string idString) =>
        (idString ?? "").Split(',', StringSplitOptions.RemoveEmptyEntries | StringSplitOptions.TrimEntries)
            .Select(s => int.TryParse(s, out var i) ? i : -1).Where(i => i >= 0);

    /// <summary>Applies a change to each alert found, gives it a new stamp, and returns the ids changed.</summary>
    List<int> ChangeAlerts(IEnumerable<int> ids, Action<DataRow> change)
    {
        var done = new List<int>();
        foreach (var id in ids)
        {
            var r = Find("Alerts", AlertId, id);
            if (r == null) continue;
            change(r);
            r[Stamp] = ++_lastStamp;
            done.Add(id);
        }
        return done;
    }

    /// <summary>Sets the status of each alert; like the client, it also marks them read.</summary>
    public List<int> UpdateAlertStatus(int status, string idString)
    {
        lock (_gate)
            return ChangeAlerts(Ids(idString), r =>
            {
                r["lnk_AlertStatusId"] = status;
                r["lnk_AlertStateId"] = r["Status"] = 2;
            });
    }

    public List<int> UpdateAlertState(int alertId, string idString, int state)
    {
        lock (_gate)
        {
            var ids = Ids(idString).ToList();
            if (ids.Count == 0) ids.Add(alertId);
            return ChangeAlerts(ids, r => r["lnk_AlertStateId"] = r["Status"] = state);
        }
    }

    // ---- operator changes (these are pushed by the alert server) ----

    static readonly string[][] People =
    {
        new[] { "Cascade Dental Group", "Okafor", "Nnamdi", "(503) 555-0188", "77 Alder St", "Portland", "OR", "97205", "n.okafor@cascadedental.example" },
        new[] { "Lakeside Auto Parts", "Brennan", "Siobhan", "(206) 555-0131", "4102 Eastlake Ave E", "Seattle", "WA", "98102", "sbrennan@lakesideauto.example" },
        new[] { "Mesa Verde Roofing", "Alvarez", "Tomas", "(602) 555-0174", "2290 W Camelback Rd", "Phoenix", "AZ", "85015", "tomas@mesaverderoofing.example" },
    };

    /// <summary>Adds a new active, unread alert to a trigger; returns (alert id, sales period id) or null.</summary>
    public (int AlertId, int SalesPeriodId)? AddAlert(int triggerId, string company, string last, string first)
    {
        lock (_gate)
        {
            var trigger = Find("Triggers", TriggerId, triggerId);
            if (trigger == null) return null;
            int sourceId = (int)trigger["lnk_OrderDetails_SalesPeriod_SourceId"];
            int id = MaxOf(Rows("Alerts"), AlertId) + 1;
            var p = (string[])People[id % People.Length].Clone();
            if (company != null || last != null || first != null)
                p[8] = $"{first ?? p[2]}.{last ?? p[1]}@example.com".Replace(" ", "").ToLowerInvariant();
            _data.Tables["Alerts"].Rows.Add(id, triggerId, company ?? p[0], last ?? p[1], first ?? p[2], sourceId, 1,
                p[3], p[4], "", p[5], p[6], p[7], p[8], "USA", $"198.51.100.{id % 250}", DateTime.Now,
                $"WEB-{id}", $"T{triggerId}", $"S{sourceId}", 1, 1, 1, ++_lastStamp);
            return (id, SalesPeriodOfSource(sourceId));
        }
    }

    static string StatusName(int status) => status switch
    {
        1 => "Active", 2 => "Deleted", 3 => "Removed", 4 => "On Hold", 5 => "Expired", _ => $"Status {status}"
    };

    /// <summary>Sets a source's or trigger's status; returns its sales period id or null.</summary>
    public int? SetStatus(bool isSource, int id, int status)
    {
        lock (_gate)
        {
            var r = isSource ? Find("Sources", SourceId, id) : Find("Triggers", TriggerId, id);
            if (r == null) return null;
            r[isSource ? "lnk_SourceStatusId" : "lnk_TriggerStatusId"] = status;
            r[isSource ? "SourceStatusName" : "TriggerStatusName"] = StatusName(status);
            r[Stamp] = ++_lastStamp;
            return SalesPeriodOfSource(isSource ? id : (int)r["lnk_OrderDetails_SalesPeriod_SourceId"]);
        }
    }

    public IEnumerable<string> Listing()
    {
        lock (_gate)
        {
            var lines = new List<string>();
            foreach (var s in Rows("Sources"))
            {
                lines.Add($"source {s[SourceId]} \"{s["Source_Name"]}\" status {s["lnk_SourceStatusId"]} (customer {s["lnk_OrderDetails_SalesPeriodId"]}, stamp {s[Stamp]})");
                foreach (var t in Rows("Triggers").Where(t => (int)t["lnk_OrderDetails_SalesPeriod_SourceId"] == (int)s[SourceId]))
                {
                    lines.Add($"  trigger {t[TriggerId]} \"{t["Trigger_Name"]}\" status {t["lnk_TriggerStatusId"]} (stamp {t[Stamp]})");
                    foreach (var a in Rows("Alerts").Where(a => (int)a["lnk_OrderDetails_SalesPeriod_Sources_TriggerId"] == (int)t[TriggerId]))
                        lines.Add($"    alert {a[AlertId]} {a["Alert_CompanyName"]}: status {a["lnk_AlertStatusId"]} state {a["lnk_AlertStateId"]} (stamp {a[Stamp]})");
                }
            }
            return lines;
        }
    }
}

/// <summary>The SOAP operations, as the client's proxy (Reference.vb) calls them.</summary>
[ServiceContract(Namespace = "http://salesperiod.com/")]
public sealed class SalesPeriodWebService
{
    readonly Store _store;
    public SalesPeriodWebService(Store store) => _store = store;

    [OperationContract(Action = "http://salesperiod.com/ValidateUser")]
    [return: MessageParameter(Name = "ValidateUserResult")]
    public bool ValidateUser(string username, string password, ref Guid userId)
    {
        var id = _store.ValidateUser(username, password);
        userId = id ?? Guid.Empty;
        Program.Log($"soap: ValidateUser({username}) -> {id.HasValue}");
        return id.HasValue;
    }

    [OperationContract(Action = "http://salesperiod.com/GetCustomerAccountStatus")]
    [return: MessageParameter(Name = "GetCustomerAccountStatusResult")]
    public int GetCustomerAccountStatus(Guid userId, ref string message)
    {
        (var status, message) = _store.GetCustomerAccountStatus(userId);
        Program.Log($"soap: GetCustomerAccountStatus({userId}) -> {status}");
        return status;
    }

    [OperationContract(Action = "http://salesperiod.com/GetCustomerInformation")]
    [return: XmlElement("GetCustomerInformationResult")]
    public DataSet GetCustomerInformation(Guid userId)
    {
        var ds = _store.GetCustomerInformation(userId);
        Program.Log($"soap: GetCustomerInformation({userId}) -> {ds.Tables[0].Rows.Count} row(s)");
        return ds;
    }

    [OperationContract(Action = "http://salesperiod.com/GetServerIds")]
    [return: XmlElement("GetServerIdsResult")]
    public DataSet GetServerIds(int salesPeriodId)
    {
        var ds = _store.GetServerIds(salesPeriodId);
        Program.Log($"soap: GetServerIds({salesPeriodId}) -> {string.Join(",", ds.Tables[0].Rows[0].ItemArray)}");
        return ds;
    }

    [OperationContract(Action = "http://salesperiod.com/GetData")]
    [return: XmlElement("GetDataResult")]
    public DataSet GetData(DataType dataType, int salesPeriodId, int statusId,
        int fromSourceId, int uptoSourceId, bool hasNewSources,
        int fromTriggerId, int uptoTriggerId, bool hasNewTriggers,
        int fromAlertId, int uptoAlertId, bool hasNewAlerts)
    {
        var ds = _store.GetData(dataType, salesPeriodId, statusId, fromSourceId, uptoSourceId, hasNewSources,
            fromTriggerId, uptoTriggerId, hasNewTriggers, fromAlertId, uptoAlertId, hasNewAlerts);
        Program.Log($"soap: GetData({dataType}, {salesPeriodId}, skip status {statusId}, sources {fromSourceId}-{uptoSourceId} {hasNewSources}, "
            + $"triggers {fromTriggerId}-{uptoTriggerId} {hasNewTriggers}, alerts {fromAlertId}-{uptoAlertId} {hasNewAlerts}) -> "
            + string.Join(", ", ds.Tables.Cast<DataTable>().Select(t => $"{t.Rows.Count} {t.TableName}")));
        return ds;
    }

    [OperationContract(Action = "http://salesperiod.com/UpdateUserIds")]
    public void UpdateUserIds(int salesPeriodId, int alertId, int triggerId, int sourceId)
    {
        _store.UpdateUserIds(salesPeriodId, alertId, triggerId, sourceId);
        Program.Log($"soap: UpdateUserIds({salesPeriodId}, alert {alertId}, trigger {triggerId}, source {sourceId})");
    }

    [OperationContract(Action = "http://salesperiod.com/UpdateAlertStatus")]
    public void UpdateAlertStatus(int alertStatus, string alertIdString)
    {
        var done = _store.UpdateAlertStatus(alertStatus, alertIdString);
        Program.Log($"soap: UpdateAlertStatus({alertStatus}, \"{alertIdString}\") -> changed {string.Join(",", done)}");
    }

    [OperationContract(Action = "http://salesperiod.com/UpdateAlertState")]
    public void UpdateAlertState(int alertId, string alertIdString, int alertState)
    {
        var done = _store.UpdateAlertState(alertId, alertIdString, alertState);
        Program.Log($"soap: UpdateAlertState({alertId}, \"{alertIdString}\", {alertState}) -> changed {string.Join(",", done)}");
    }
}
