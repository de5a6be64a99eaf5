// Stand-in for SQL Server's System.Data.SqlClient: it has only the types and members that
// AccesoLocalDB calls, and hands each call on to MySqlConnector against a MariaDB server.
//  - Connection strings in SQL Server form are translated to MySqlConnector form.
//  - A stored procedure "localdb.NAME" is procedure NAME of database localdb.
//  - A parameter "@name" is passed as "name", so procedures declared "IN name ..." receive it.
//  - Server errors surface as SqlException, whose Number is MariaDB's error number.
//  - Text commands are sent to the server as they are (they must be MariaDB SQL).
using System.Collections.Generic;
using System.Data.Common;
using MySqlConnector;

namespace System.Data.SqlClient
{
    public class SqlConnection : IDisposable
    {
        internal readonly MySqlConnection Inner;

        public SqlConnection(string connectionString)
        {
            Inner = new MySqlConnection(ToMySqlConnectionString(connectionString));
        }

        public void Open()
        {
            try { Inner.Open(); }
            catch (MySqlException ex) { throw new SqlException(ex); }
        }

        public void Close()
        {
            Inner.Close();
        }

        // SQL Server's transaction name is only a label; MariaDB has none.
        public SqlTransaction BeginTransaction(string transactionName)
        {
            try { return new SqlTransaction(Inner.BeginTransaction()); }
            catch (MySqlException ex) { throw new SqlException(ex); }
        }

        public void Dispose()
        {
            Inner.Dispose();
        }

        // Keeps the keys MySqlConnector knows, drops SQL Server-only ones (Integrated Security,
        // MultipleActiveResultSets, Encrypt, ...).
        internal static string ToMySqlConnectionString(string sqlServerConnectionString)
        {
            var source = new DbConnectionStringBuilder();
            source.ConnectionString = sqlServerConnectionString;
            var target = new MySqlConnectionStringBuilder();
            foreach (string key in source.Keys)
            {
                string value = Convert.ToString(source[key]);
                switch (key.ToLowerInvariant())
                {
                    case "data source":
                    case "server":
                    case "address":
                    case "addr":
                    case "network address":
                        // SQL Server forms: "tcp:host,port", "host\instance", "(local)", "."
                        string host = value.Trim();
                        if (host.StartsWith("tcp:", StringComparison.OrdinalIgnoreCase))
                            host = host.Substring(4);
                        int comma = host.IndexOf(',');
                        if (comma >= 0)
                        {
                            target.Port = uint.Parse(host.Substring(comma + 1).Trim());
                            host = host.Substring(0, comma);
                        }
                        int backslash = host.IndexOf('\\');
                        if (backslash >= 0)
                            host = host.Substring(0, backslash);
                        if (host == "." || host == "" || host.Equals("(local)", StringComparison.OrdinalIgnoreCase))
                            host = "127.0.0.1";
                        target.Server = host;
                        break;
                    case "port":
                        target.Port = uint.Parse(value);
                        break;
                    case "initial catalog":
                    case "database":
                        target.Database = value;
                        break;
                    case "user id":
                    case "uid":
                    case "user":
                    case "username":
                        target.UserID = value;
                        break;
                    case "password":
                    case "pwd":
                        target.Password = value;
                        break;
                    case "connect timeout":
                    case "connection timeout":
                    case "timeout":
                        target.ConnectionTimeout = uint.Parse(value);
                        break;
                    case "pooling":
                        target.Pooling = bool.Parse(value);
                        break;
                    case "max pool size":
                        target.MaximumPoolSize = uint.Parse(value);
                        break;
                    case "min pool size":
                        target.MinimumPoolSize = uint.Parse(value);
                        break;
                }
            }
            // Scripts may use @variables. AccesoDB commits and then Fills with a command that still
            // names the committed transaction, which SqlClient ignores: so does MySqlConnector here.
            target.AllowUserVariables = true;
            target.IgnoreCommandTransaction = true;
            return target.ConnectionString;
        }
    }

    public class SqlTransaction
    {
        internal readonly MySqlTransaction Inner;

        internal SqlTransaction(MySqlTransaction inner)
        {
            Inner = inner;
        }

        public void Commit()
        {
            try { Inner.Commit(); }
            catch (MySqlException ex) { throw new SqlException(ex); }
        }

        public void Rollback()
        {
            try { Inner.Rollback(); }
            catch (MySqlException ex) { throw new SqlException(ex); }
        }
    }

    public class SqlCommand : IDisposable
    {
        internal readonly MySqlCommand Inner = new MySqlCommand();
        private SqlConnection connection;
        private SqlTransaction transaction;

        public SqlCommand()
        {
            Parameters = new SqlParameterCollection(Inner.Parameters);
        }

        public SqlCommand(string cmdText, SqlConnection connection) : this()
        {
            CommandText = cmdText;
            Connection = connection;
        }

        public SqlConnection Connection
        {
            get { return connection; }
            set { connection = value; Inner.Connection = value == null ? null : value.Inner; }
        }

        public SqlTransaction Transaction
        {
            get { return transaction; }
            set { transaction = value; Inner.Transaction = value == null ? null : value.Inner; }
        }

        // "localdb.NAME" for a stored procedure: MySqlConnector reads it as database.procedure.
        public string CommandText
        {
            get { return Inner.CommandText; }
            set { Inner.CommandText = value; }
        }

        public CommandType CommandType
        {
            get { return Inner.CommandType; }
            set { Inner.CommandType = value; }
        }

        public SqlParameterCollection Parameters { get; private set; }

        public int ExecuteNonQuery()
        {
            try { return Inner.ExecuteNonQuery(); }
            catch (MySqlException ex) { throw new SqlException(ex); }
        }

        public object ExecuteScalar()
        {
            try { return Inner.ExecuteScalar(); }
            catch (MySqlException ex) { throw new SqlException(ex); }
        }

        public void Dispose()
        {
            Inner.Dispose();
        }
    }

    public class SqlParameterCollection
    {
        private readonly MySqlParameterCollection inner;

        internal SqlParameterCollection(MySqlParameterCollection inner)
        {
            this.inner = inner;
        }

        public SqlParameter Add(string parameterName, SqlDbType sqlDbType)
        {
            var parameter = new MySqlParameter(ToMySqlName(parameterName), ToMySqlDbType(sqlDbType));
            inner.Add(parameter);
            return new SqlParameter(parameter);
        }

        public SqlParameter Add(string parameterName, SqlDbType sqlDbType, int size)
        {
            SqlParameter parameter = Add(parameterName, sqlDbType);
            parameter.Inner.Size = size;
            return parameter;
        }

        public SqlParameter this[string parameterName]
        {
            // Each lookup wraps the stored parameter in a new SqlParameter, so two lookups are not
            // the same object as they would be in SqlClient. Both still read and write the one
            // MySqlParameter.
            get { return new SqlParameter(inner[ToMySqlName(parameterName)]); }
        }

        private static string ToMySqlName(string parameterName)
        {
            return parameterName.TrimStart('@');
        }

        private static MySqlDbType ToMySqlDbType(SqlDbType sqlDbType)
        {
            switch (sqlDbType)
            {
                case SqlDbType.BigInt: return MySqlDbType.Int64;
                case SqlDbType.Int: return MySqlDbType.Int32;
                case SqlDbType.SmallInt: return MySqlDbType.Int16;
                case SqlDbType.TinyInt: return MySqlDbType.UByte;
                case SqlDbType.Bit: return MySqlDbType.Bool;
                case SqlDbType.Decimal: return MySqlDbType.Decimal;
                case SqlDbType.Char: return MySqlDbType.String;
                // Every type not listed here, such as DateTime or NVarChar, is sent as VarChar in
                // this stub. SqlClient keeps the declared type.
                default: return MySqlDbType.VarChar;
            }
        }
    }

    public class SqlParameter
    {
        internal readonly MySqlParameter Inner;

        internal SqlParameter(MySqlParameter inner)
        {
            Inner = inner;
        }

        public object Value
        {
            get { return Inner.Value; }
            set { Inner.Value = value; }
        }

        public ParameterDirection Direction
        {
            get { return Inner.Direction; }
            set { Inner.Direction = value; }
        }
    }

    public class SqlDataAdapter
    {
        public SqlDataAdapter()
        {
        }

        public SqlDataAdapter(SqlCommand selectCommand)
        {
            SelectCommand = selectCommand;
        }

        public SqlCommand SelectCommand { get; set; }

        // Like SqlDataAdapter, opens the command's connection if it is closed and closes it again.
        public int Fill(DataSet dataSet)
        {
            try
            {
                // With no SelectCommand set, this throws NullReferenceException here. SqlClient's
                // SqlDataAdapter.Fill throws InvalidOperationException instead.
                using (var adapter = new MySqlDataAdapter(SelectCommand.Inner))
                {
                    return adapter.Fill(dataSet);
                }
            }
            catch (MySqlException ex) { throw new SqlException(ex); }
        }
    }

    // Writes the rows with one INSERT each, over the given open connection.
    public class SqlBulkCopy : IDisposable
    {
        private readonly SqlConnection connection;

        public SqlBulkCopy(SqlConnection connection)
        {
            this.connection = connection;
            ColumnMappings = new SqlBulkCopyColumnMappingCollection();
        }

        public string DestinationTableName { get; set; }

        public SqlBulkCopyColumnMappingCollection ColumnMappings { get; private set; }

        public void WriteToServer(DataTable table)
        {
            List<KeyValuePair<string, string>> mappings = ColumnMappings.Mappings;
            foreach (KeyValuePair<string, string> mapping in mappings)
            {
                if (!table.Columns.Contains(mapping.Key))
                    throw new InvalidOperationException("The given ColumnMapping does not match up with any column in the source or destination.");
            }
            // With no column mappings, this builds an INSERT with empty column and value lists for
            // every row. SqlBulkCopy instead maps all source columns to the destination by
            // position.
            var columns = new List<string>();
            var values = new List<string>();
            for (int i = 0; i < mappings.Count; i++)
            {
                columns.Add("`" + mappings[i].Value + "`");
                values.Add("@p" + i);
            }
            string sql = "INSERT INTO " + DestinationTableName + " (" + string.Join(", ", columns) + ") VALUES (" + string.Join(", ", values) + ")";
            try
            {
                foreach (DataRow row in table.Rows)
                {
                    using (var command = new MySqlCommand(sql, connection.Inner))
                    {
                        for (int i = 0; i < mappings.Count; i++)
                            command.Parameters.AddWithValue("@p" + i, row[mappings[i].Key]);
                        command.ExecuteNonQuery();
                    }
                }
            }
            catch (MySqlException ex) { throw new SqlException(ex); }
        }

        public void Dispose()
        {
        }
    }

    public class SqlBulkCopyColumnMappingCollection
    {
        internal readonly List<KeyValuePair<string, string>> Mappings = new List<KeyValuePair<string, string>>();

        public void Add(string sourceColumn, string destinationColumn)
        {
            Mappings.Add(new KeyValuePair<string, string>(sourceColumn, destinationColumn));
        }
    }

    public class SqlException : DbException
    {
        internal SqlException(MySqlException inner) : base(inner.Message, inner)
        {
            Number = inner.Number;
        }

        // MariaDB's error number (MySqlException.Number), e.g. 1644 for SIGNAL SQLSTATE '45000'.
        public int Number { get; private set; }
    }
}

namespace System.Data.Sql
{
    // AccesoDB.LoginYLineasFactura.cs says "using System.Data.Sql;": a namespace exists only through a type in it.
    internal static class NamespaceMarker
    {
    }
}
