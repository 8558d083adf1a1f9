/*
 * Helpers for stored-procedure calls built on SqlHelper. GetSqlCommand creates a command on the
 * configured connection string. Each CmdCreateParam overload builds a parameter through SqlHelper,
 * adds it to the command's Parameters and returns the added object, so callers can keep a
 * reference and read it after execution.
 */
using System.Data;
using System.Data.SqlClient;
using Ellanor.Functions;

namespace FenreRex.M
{
    /// <summary>
    /// 存储过程命令：连接用 ConnStr，参数加到命令上。命令和参数由 Ellanor.Functions.SqlHelper 生成。
    /// </summary>
    public static class SqlAction
    {
        public static SqlCommand GetSqlCommand(string procName)
        {
            return SqlHelper.CreateCommand(SqlHelper.GetConnStr(), procName);
        }

        public static SqlParameter CmdCreateParam(SqlCommand cmd, string paramName, object paramValue, SqlDbType type)
        {
            return cmd.Parameters.Add(SqlHelper.CmdCreateParam(paramName, paramValue, type));
        }

        public static SqlParameter CmdCreateParam(SqlCommand cmd, string paramName, object paramValue, SqlDbType type, int size)
        {
            return cmd.Parameters.Add(SqlHelper.CmdCreateParam(paramName, paramValue, type, size));
        }

        /// <summary>输出参数，执行后读 Value。</summary>
        public static SqlParameter CmdCreateParam(SqlCommand cmd, string paramName, SqlDbType type)
        {
            SqlParameter param;
            // The out value from SqlHelper is discarded; what Parameters.Add returns is the
            // parameter the caller reads afterwards.
            return cmd.Parameters.Add(SqlHelper.CmdCreateParam(paramName, type, out param));
        }
    }
}
