/*
 * Wraps ADO.NET calls to SQL Server stored procedures for callers that pass a connection string
 * and a procedure name. Every Execute and Fill method first goes through CreateCommand, which
 * builds a stored-procedure command on a new, unopened connection. The Execute methods open that
 * connection themselves and close it in a finally block, except ExecuteReader, which hands the
 * open connection to the returned reader. The Fill methods leave opening and closing to
 * SqlDataAdapter. CmdCreateParam builds input or output parameters for the arrays these methods
 * take, and the attachDB methods attach a database from its data and log files.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;

namespace Ellanor.Functions
{
    /// <summary>
    ///     存储过程调用帮助类
    /// </summary>
    public class SqlHelper
    {
        /// <summary>
        /// The private constructor keeps this all-static helper from being instantiated.
        /// </summary>
        private SqlHelper()
        {
        }

        /// <summary>
        ///     读取配置文件中的连接字符串
        /// </summary>
        public static string GetConnStr()
        {
            // Reads the ConnStr key from appSettings. A missing key yields null rather than an
            // exception.
            return ConfigurationSettings.AppSettings["ConnStr"];
        }

        /// <summary>
        /// Each call creates its own SqlConnection, which is left closed. Whoever runs the command
        /// must open it and release it, as the Execute and Fill methods below do.
        /// </summary>
        public static SqlCommand CreateCommand(string connStr, string procName)
        {
            var connection = new SqlConnection(connStr);
            var command = new SqlCommand(procName, connection);
            command.CommandType = CommandType.StoredProcedure;
            return command;
        }

        /// <summary>
        /// Adds the given parameters in order. The same SqlParameter objects stay referenced by the
        /// caller, so output values can be read from them after execution. A null array throws
        /// here.
        /// </summary>
        public static SqlCommand CreateCommand(string connStr, string procName, SqlParameter[] paras)
        {
            var connection = new SqlConnection(connStr);
            var command = new SqlCommand(procName, connection);
            command.CommandType = CommandType.StoredProcedure;
            for (int i = 0; i < paras.Length; i++)
            {
                command.Parameters.Add(paras[i]);
            }
            return command;
        }

        /// <summary>
        /// Opens the connection only after the command is built and closes it in finally, so a
        /// failing procedure still releases the connection before the exception propagates. Returns
        /// the affected-row count reported by SQL Server.
        /// </summary>
        public static int ExecuteNonQuery(string connStr, string procName)
        {
            var command = CreateCommand(connStr, procName);
            command.Connection.Open();
            int affected;
            try
            {
                affected = command.ExecuteNonQuery();
            }
            finally
            {
                command.Connection.Close();
            }
            return affected;
        }

        /// <summary>
        /// Same open, run and close sequence as the overload above, with parameters attached first.
        /// </summary>
        public static int ExecuteNonQuery(string connStr, string procName, SqlParameter[] paras)
        {
            var command = CreateCommand(connStr, procName, paras);
            command.Connection.Open();
            int affected;
            try
            {
                affected = command.ExecuteNonQuery();
            }
            finally
            {
                command.Connection.Close();
            }
            return affected;
        }

        /// <summary>
        /// CommandBehavior.CloseConnection ties the connection's life to the reader: the connection
        /// stays open after return and closes when the caller closes or disposes the reader. If
        /// ExecuteReader itself throws, no reader exists to close it, so the catch closes it before
        /// rethrowing.
        /// </summary>
        public static SqlDataReader ExecuteReader(string connStr, string procName)
        {
            var command = CreateCommand(connStr, procName);
            command.Connection.Open();
            try
            {
                return command.ExecuteReader(CommandBehavior.CloseConnection);
            }
            catch
            {
                command.Connection.Close();
                throw;
            }
        }

        /// <summary>
        /// Same connection handover as the parameterless overload; the caller must close the
        /// returned reader.
        /// </summary>
        public static SqlDataReader ExecuteReader(string connStr, string procName, SqlParameter[] paras)
        {
            var command = CreateCommand(connStr, procName, paras);
            command.Connection.Open();
            try
            {
                return command.ExecuteReader(CommandBehavior.CloseConnection);
            }
            catch
            {
                command.Connection.Close();
                throw;
            }
        }

        /// <summary>
        /// Returns the first column of the first row of the first result set, with the connection
        /// closed in finally whether or not the call succeeds.
        /// </summary>
        public static object ExecuteScalar(string connStr, string procName)
        {
            var command = CreateCommand(connStr, procName);
            command.Connection.Open();
            object result;
            try
            {
                result = command.ExecuteScalar();
            }
            finally
            {
                command.Connection.Close();
            }
            return result;
        }

        /// <summary>
        /// Parameterised variant of the scalar call, with the same open and close handling.
        /// </summary>
        public static object ExecuteScalar(string connStr, string procName, SqlParameter[] paras)
        {
            var command = CreateCommand(connStr, procName, paras);
            command.Connection.Open();
            object result;
            try
            {
                result = command.ExecuteScalar();
            }
            finally
            {
                command.Connection.Close();
            }
            return result;
        }

        /// <summary>
        /// No explicit Open is needed: SqlDataAdapter.Fill opens a closed connection itself and
        /// closes it again afterwards. The rows of the first result set land in a new table.
        /// </summary>
        public static DataTable FillTable(string connStr, string procName)
        {
            var command = CreateCommand(connStr, procName);
            var adapter = new SqlDataAdapter(command);
            var table = new DataTable();
            adapter.Fill(table);
            adapter.Dispose();
            return table;
        }

        /// <summary>
        /// Overrides the stored-procedure type set by CreateCommand, so with CommandType.Text the
        /// procName argument is run as a SQL statement instead.
        /// </summary>
        public static DataTable FillTable(string connStr, string procName, CommandType commandType)
        {
            var command = CreateCommand(connStr, procName);
            command.CommandType = commandType;
            var adapter = new SqlDataAdapter(command);
            var table = new DataTable();
            adapter.Fill(table);
            adapter.Dispose();
            return table;
        }

        /// <summary>
        /// Parameterised variant that returns a new table filled from the procedure's first result
        /// set.
        /// </summary>
        public static DataTable FillTable(string connStr, string procName, SqlParameter[] paras)
        {
            var command = CreateCommand(connStr, procName, paras);
            var adapter = new SqlDataAdapter(command);
            var table = new DataTable();
            adapter.Fill(table);
            adapter.Dispose();
            return table;
        }

        /// <summary>
        /// Fills a table supplied by the caller. Existing rows are kept and the new rows are added
        /// to them, and existing columns are reused by name.
        /// </summary>
        public static void FillTable(DataTable dt, string connStr, string procName)
        {
            var command = CreateCommand(connStr, procName);
            var adapter = new SqlDataAdapter(command);
            adapter.Fill(dt);
            adapter.Dispose();
        }

        /// <summary>
        /// Parameterised form of filling a caller-supplied table.
        /// </summary>
        public static void FillTable(DataTable dt, string connStr, string procName, SqlParameter[] paras)
        {
            var command = CreateCommand(connStr, procName, paras);
            var adapter = new SqlDataAdapter(command);
            adapter.Fill(dt);
            adapter.Dispose();
        }

        /// <summary>
        /// A new DataSet receives one table per result set the procedure returns, named Table,
        /// Table1 and so on.
        /// </summary>
        public static DataSet FillDataSet(string connStr, string procName)
        {
            var command = CreateCommand(connStr, procName);
            var adapter = new SqlDataAdapter(command);
            var dataSet = new DataSet();
            adapter.Fill(dataSet);
            adapter.Dispose();
            return dataSet;
        }

        public static DataSet FillDataSet(string connStr, string procName, SqlParameter[] paras)
        {
            var command = CreateCommand(connStr, procName, paras);
            var adapter = new SqlDataAdapter(command);
            var dataSet = new DataSet();
            adapter.Fill(dataSet);
            adapter.Dispose();
            return dataSet;
        }

        /// <summary>
        /// Adds the procedure's result sets to a caller-supplied DataSet instead of a new one.
        /// </summary>
        public static void FillDataSet(DataSet ds, string connStr, string procName)
        {
            var command = CreateCommand(connStr, procName);
            var adapter = new SqlDataAdapter(command);
            adapter.Fill(ds);
            adapter.Dispose();
        }

        public static void FillDataSet(DataSet ds, string connStr, string procName, SqlParameter[] paras)
        {
            var command = CreateCommand(connStr, procName, paras);
            var adapter = new SqlDataAdapter(command);
            adapter.Fill(ds);
            adapter.Dispose();
        }

        /// <summary>
        /// Builds an input parameter with an explicit SQL type, so the type is not inferred from
        /// the value.
        /// </summary>
        public static SqlParameter CmdCreateParam(string paramName, object paramValue, SqlDbType type)
        {
            var parameter = new SqlParameter(paramName, type);
            parameter.Value = paramValue;
            return parameter;
        }

        /// <summary>
        /// The size sets the maximum length, for example 50 characters for NVarChar.
        /// </summary>
        public static SqlParameter CmdCreateParam(string paramName, object paramValue, SqlDbType type, int size)
        {
            var parameter = new SqlParameter(paramName, type, size);
            parameter.Value = paramValue;
            return parameter;
        }

        /// <summary>
        /// Sets Scale on a parameter built from name and type only.
        /// </summary>
        public static SqlParameter CmdCreateParam(string paramName, object paramValue, SqlDbType type, int size, byte scale)
        {
            var parameter = new SqlParameter(paramName, type);
            parameter.Scale = scale;
            parameter.Value = paramValue;
            return parameter;
        }

        /// <summary>
        /// Builds an output parameter and hands back the same object twice: once as the return
        /// value, for placing in the array passed to an Execute method, and once through param.
        /// After execution the caller reads the result from param.Value.
        /// </summary>
        public static SqlParameter CmdCreateParam(string paramName, SqlDbType type, out SqlParameter param)
        {
            param = new SqlParameter(paramName, type);
            param.Direction = ParameterDirection.Output;
            return param;
        }

        public static SqlParameter CmdCreateParam(string paramName, SqlDbType type, int size, out SqlParameter param)
        {
            param = new SqlParameter(paramName, type, size);
            param.Direction = ParameterDirection.Output;
            return param;
        }

        /// <summary>
        /// Output variant that also carries size and scale.
        /// </summary>
        public static SqlParameter CmdCreateParam(string paramName, SqlDbType type, int size, byte scale, out SqlParameter param)
        {
            param = new SqlParameter(paramName, type, size);
            param.Scale = scale;
            param.Direction = ParameterDirection.Output;
            return param;
        }

        /// <summary>
        ///     通过OLEDB附加数据库
        /// </summary>
        public static bool attachDBOLEDB(string strCon, string DBName, string strMdf, string strLdf)
        {
            // Starts as true. The catch sets it to false but rethrows, so a failure reaches the
            // caller as an exception, and a normal return carries true.
            bool result = true;
            var connection = new OleDbConnection();
            var command = new OleDbCommand();
            try
            {
                try
                {
                    // Prefixes the SQLOLEDB provider so strCon needs only the server and login
                    // parts. The call passes the database name and the two file paths to
                    // sp_attach_db.
                    connection.ConnectionString = "Provider=SQLOLEDB;" + strCon;
                    if (connection.State != ConnectionState.Open) connection.Open();
                    command.Connection = connection;
                    command.CommandText = "sp_attach_db";
                    command.Parameters.Add(new OleDbParameter("@dbname", OleDbType.VarChar));
                    command.Parameters["@dbname"].Value = DBName;
                    command.Parameters.Add(new OleDbParameter("@filename1", OleDbType.VarChar));
                    command.Parameters["@filename1"].Value = strMdf;
                    command.Parameters.Add(new OleDbParameter("@filename2", OleDbType.VarChar));
                    command.Parameters["@filename2"].Value = strLdf;
                    command.CommandType = CommandType.StoredProcedure;
                    command.ExecuteNonQuery();
                }
                catch
                {
                    result = false;
                    throw;
                }
            }
            finally
            {
                // Runs on success and on failure, including when Open itself failed; closing an
                // unopened connection does nothing.
                connection.Close();
            }
            return result;
        }

        /// <summary>
        ///     通过sp_attach_db附加数据库
        /// </summary>
        public static bool attachDBSQL(string strCon, string DBName, string strMdf, string strLdf)
        {
            // Same sp_attach_db call as the OLE DB version, made through SqlClient with strCon
            // used unchanged.
            bool result = true;
            var connection = new SqlConnection();
            var command = new SqlCommand();
            try
            {
                try
                {
                    connection.ConnectionString = strCon;
                    if (connection.State != ConnectionState.Open) connection.Open();
                    command.Connection = connection;
                    command.CommandText = "sp_attach_db";
                    command.Parameters.Add(new SqlParameter("@dbname", SqlDbType.VarChar));
                    command.Parameters["@dbname"].Value = DBName;
                    command.Parameters.Add(new SqlParameter("@filename1", SqlDbType.VarChar));
                    command.Parameters["@filename1"].Value = strMdf;
                    command.Parameters.Add(new SqlParameter("@filename2", SqlDbType.VarChar));
                    command.Parameters["@filename2"].Value = strLdf;
                    command.CommandType = CommandType.StoredProcedure;
                    command.ExecuteNonQuery();
                }
                catch (Exception)
                {
                    result = false;
                    throw;
                }
            }
            finally
            {
                connection.Close();
            }
            return result;
        }

        /// <summary>
        ///     通过CREATE DATABASE ... FOR ATTACH附加数据库
        /// </summary>
        public static bool attachDBSQLNew(string strCon, string DBName, string strMdf, string strLdf)
        {
            // Attaches through a CREATE DATABASE ... FOR ATTACH statement run as plain text.
            bool result = true;
            var connection = new SqlConnection();
            var command = new SqlCommand();
            // Identifiers and file paths cannot be passed as parameters in this statement, so they
            // are quoted into the text by QuoteName and QuoteLiteral.
            string sql = string.Format("CREATE DATABASE {0} \r\n    ON (FILENAME = {1}),\r\n    (FILENAME = {2})\r\n    FOR ATTACH;",
                QuoteName(DBName), QuoteLiteral(strMdf), QuoteLiteral(strLdf));
            try
            {
                try
                {
                    connection.ConnectionString = strCon;
                    if (connection.State != ConnectionState.Open) connection.Open();
                    command.Connection = connection;
                    command.CommandText = sql;
                    command.CommandType = CommandType.Text;
                    command.ExecuteNonQuery();
                }
                catch (Exception)
                {
                    result = false;
                    throw;
                }
            }
            finally
            {
                connection.Close();
            }
            return result;
        }

        /// <summary>
        /// Wraps the name in square brackets and doubles any closing bracket inside it, so a]b
        /// becomes [a]]b]. Null becomes an empty name.
        /// </summary>
        private static string QuoteName(string name)
        {
            return "[" + (name ?? "").Replace("]", "]]") + "]";
        }

        /// <summary>
        /// Wraps the value in single quotes and doubles embedded quotes, so O'x becomes 'O''x'.
        /// Null becomes an empty literal.
        /// </summary>
        private static string QuoteLiteral(string value)
        {
            return "'" + (value ?? "").Replace("'", "''") + "'";
        }
    }
}
