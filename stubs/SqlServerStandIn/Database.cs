// A stand-in for SQL Server for this project's tests and example: the stored procedures, read
// from procedures.sql, run over one in-memory SQLite database shared by quaroVio, common and crmv2.
using System.Globalization;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

class Procedure(string name)
{
    public string Name = name;
    public string Body = "";
    public string[] Statements;
    public string[] Parameters;
}

// One statement's outcome: a result set (Columns set) or a count of changed rows.
class StatementResult
{
    public Column[] Columns;
    public List<object[]> Rows = new();
    public int Count;
    public ushort CurCmd;
}

class ProcResult
{
    public List<StatementResult> Statements = new();
    public int ReturnStatus;
}

// An error with its SQL Server number, which the client raises as a SqlException.
class SqlError(int number, byte severity, string message) : Exception(message)
{
    public int Number = number;
    public byte Severity = severity;
}

class Database
{
    const string DateFormat = "yyyy-MM-dd HH:mm:ss.FFFFFFF"; // the text Microsoft.Data.Sqlite stores a DateTime as
    readonly SqliteConnection conn = new("Data Source=:memory:");
    readonly Dictionary<string, Procedure> procs = new(StringComparer.OrdinalIgnoreCase);
    readonly string server;

    public Database(string folder, string server)
    {
        this.server = server;
        conn.Open();
        // todate(x): a date given as text (a short date string) stored the way a DateTime is,
        // as SQL Server converts it on insert into a datetime column.
        conn.CreateFunction("todate", (object v) =>
            v is string s && DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d)
                ? d.ToString(DateFormat, CultureInfo.InvariantCulture) : v);
        RunScript(File.ReadAllText(Path.Combine(folder, "schema.sql")));
        Procedure current = null;
        foreach (var line in File.ReadAllLines(Path.Combine(folder, "procedures.sql")))
        {
            // One body may serve several names: "-- PROCEDURE name1 name2".
            var m = Regex.Match(line, @"^--\s*PROCEDURE\s+(\w+(?:\s+\w+)*)\s*$");
            if (m.Success)
            {
                var names = m.Groups[1].Value.Split(' ', StringSplitOptions.RemoveEmptyEntries);
                current = new Procedure(names[0]);
                foreach (var name in names) procs[name] = current;
            }
            else if (current != null && !line.TrimStart().StartsWith("--")) current.Body += line + "\n";
        }
        foreach (var p in procs.Values.Distinct())
        {
            p.Statements = p.Body.Split(';').Select(s => s.Trim()).Where(s => s.Length > 0).ToArray();
            p.Parameters = Regex.Matches(p.Body, @"@\w+").Select(m => m.Value).Distinct(StringComparer.OrdinalIgnoreCase).ToArray();
        }
    }

    // Runs a script (the schema, or a run's own seed file); @server is this stand-in's address.
    public void RunScript(string sql)
    {
        lock (conn)
        {
            using var cmd = conn.CreateCommand();
            cmd.CommandText = sql;
            cmd.Parameters.AddWithValue("@server", server);
            cmd.ExecuteNonQuery();
        }
    }

    public ProcResult Run(string name, List<RpcParam> args)
    {
        var result = new ProcResult();
        if (!procs.TryGetValue(name, out var proc))
            throw new SqlError(2812, 16, $"Could not find stored procedure '{name}'.");
        var values = new Dictionary<string, object>();
        foreach (var a in args)
        {
            string declared = proc.Parameters.FirstOrDefault(p => string.Equals(p, a.Name, StringComparison.OrdinalIgnoreCase));
            if (declared == null) throw new SqlError(8145, 16, $"{a.Name} is not a parameter for procedure {proc.Name}.");
            if (!a.Default) values[declared] = a.Value ?? DBNull.Value;
        }
        foreach (var p in proc.Parameters)
            if (!values.ContainsKey(p))
                throw new SqlError(201, 16, $"Procedure or function '{proc.Name}' expects parameter '{p}', which was not supplied.");
        lock (conn)
        {
            try
            {
                foreach (var sql in proc.Statements) Execute(sql, values, result);
            }
            catch (SqliteException e) when (e.SqliteExtendedErrorCode is 1555 or 2067)
            {
                throw new SqlError(2627, 14, $"Violation of PRIMARY KEY or UNIQUE constraint. Cannot insert duplicate key ({e.Message}).");
            }
            catch (SqliteException e) when (e.SqliteExtendedErrorCode == 1299)
            {
                throw new SqlError(515, 16, $"Cannot insert the value NULL ({e.Message}).");
            }
        }
        return result;
    }

    // A statement "RETURN expr" sets the return status; any other one is run as it stands.
    void Execute(string sql, Dictionary<string, object> values, ProcResult result)
    {
        bool isReturn = sql.StartsWith("RETURN ", StringComparison.OrdinalIgnoreCase);
        using var cmd = conn.CreateCommand();
        cmd.CommandText = isReturn ? "SELECT " + sql[7..] : sql;
        foreach (var (k, v) in values) cmd.Parameters.AddWithValue(k, v);
        using var r = cmd.ExecuteReader();
        if (isReturn)
        {
            result.ReturnStatus = r.Read() && !r.IsDBNull(0) ? Convert.ToInt32(r.GetValue(0)) : 0;
            return;
        }
        var s = new StatementResult();
        result.Statements.Add(s);
        if (r.FieldCount == 0)
        {
            s.Count = r.RecordsAffected;
            string verb = sql.Split(' ', 2)[0].ToUpperInvariant();
            s.CurCmd = verb == "INSERT" ? (ushort)0xC3 : verb == "DELETE" ? (ushort)0xC4 : (ushort)0xC5;
            return;
        }
        s.CurCmd = 0xC1;
        while (r.Read())
        {
            s.Columns ??= Columns(r);
            var row = new object[r.FieldCount];
            r.GetValues(row);
            s.Rows.Add(row);
        }
        s.Columns ??= Columns(r);
        s.Count = s.Rows.Count;
    }

    // Column types from the declared SQLite types of the tables (or the value, for an expression).
    static Column[] Columns(SqliteDataReader r) => Enumerable.Range(0, r.FieldCount).Select(i =>
    {
        string t = r.GetDataTypeName(i).ToUpperInvariant();
        char kind = t.Contains("BIGINT") ? 'l' : t.Contains("INT") ? 'i' : t == "BIT" ? 'b'
            : t.Contains("DATE") ? 'd' : t is "REAL" or "FLOAT" ? 'f' : 's';
        return new Column(r.GetName(i), kind);
    }).ToArray();
}
