/*
 * Static helpers that build a named SQL parameter from a string value and return the table a named
 * stored procedure produces through DataBase.
 */
using System.Data;
using System.Data.SqlClient;
using FenreRex.DAL;

namespace FenreRex.BLL
{
    class MBll
    {
        public static SqlParameter MakeParam(string ParamName, string Value)
        {
            SqlParameter param;
            param = new SqlParameter(ParamName, Value);
            return param;
        }

        public static DataTable GV(string storeproc)
        {
            return DataBase.RunProcGetTable(storeproc);
        }
    }
}
