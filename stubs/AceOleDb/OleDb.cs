// Stand-in for the Windows-only Access driver (Provider=Microsoft.Ace.OLEDB.12.0) that 027 frmMain
// reads its water-use table through: the OleDbConnection and OleDbDataAdapter members it calls. The
// classes are in the global namespace, so that in 027's build they take the place of
// System.Data.OleDb's, with no change of the calling code. The database named by the connection
// string's Data source is a DataSet XML file (as DataSet.WriteXml writes it); "select * from T"
// fills the given table with its table T.
using System;
using System.Data;
using System.Data.Common;
using System.Text.RegularExpressions;

public class OleDbConnection
{
    public OleDbConnection(string connectionString) { ConnectionString = connectionString; }
    public string ConnectionString { get; set; }
    internal string DataSource
    {
        get { return (string)new DbConnectionStringBuilder { ConnectionString = ConnectionString }["Data Source"]; }
    }
}

public class OleDbDataAdapter
{
    private readonly string _selectCommandText;
    private readonly OleDbConnection _connection;

    public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection)
    {
        _selectCommandText = selectCommandText;
        _connection = selectConnection;
    }

    public int Fill(DataSet dataSet, string srcTable)
    {
        Match m = Regex.Match(_selectCommandText, @"^\s*select\s+\*\s+from\s+\[?(\w+)\]?\s*;?\s*$", RegexOptions.IgnoreCase);
        if (!m.Success) throw new NotSupportedException("Only 'select * from <table>' is read: " + _selectCommandText);
        var database = new DataSet();
        database.ReadXml(_connection.DataSource);
        DataTable table = database.Tables[m.Groups[1].Value];
        if (table == null) throw new DataException("No table " + m.Groups[1].Value + " in " + _connection.DataSource);
        table = table.Copy();
        table.TableName = srcTable;
        dataSet.Tables.Add(table);
        return table.Rows.Count;
    }
}
