/*
 * Data access for provider categories; each call runs one stored procedure through SqlHelper with
 * the connection string from GetConnStr. Instances carry id, pid and sortName. Fields builds the
 * three parameters shared by add and update, while the static members work on ids or return the
 * whole list.
 */
using System.Data;
using System.Data.SqlClient;
using Ellanor.Functions;

namespace FenreRex.DAL
{
    /// <summary>
    /// 供应商分类（树）：id, pid（0 为顶层）, sortName。
    /// </summary>
    public class ProviderSort
    {
        public int id;
        public int pid;
        public string sortName;

        public ProviderSort(int id)
        {
            this.id = id;
        }

        public ProviderSort(int pid, string name)
        {
            this.pid = pid;
            sortName = name;
        }

        /// <summary>
        /// Parameter order matters: Add turns index 0 into an output parameter to receive the new
        /// id.
        /// </summary>
        SqlParameter[] Fields()
        {
            return new[]
            {
                new SqlParameter("@id", SqlDbType.Int) { Value = id },
                new SqlParameter("@pid", SqlDbType.Int) { Value = pid },
                new SqlParameter("@SortName", SqlDbType.NVarChar, 50) { Value = sortName }
            };
        }

        public bool Add()
        {
            SqlParameter[] parameters = Fields();
            parameters[0].Direction = ParameterDirection.Output;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "ProviderSort_ADD", parameters);
            // The new id comes back in the output @id, and Add reports success when it is
            // positive; a DBNull value would make the cast throw.
            id = (int)parameters[0].Value;
            return id > 0;
        }

        public void Update()
        {
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "ProviderSort_Update", Fields());
        }

        public static void Delete(int id)
        {
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "ProviderSort_Delete", new[] { new SqlParameter("@id", SqlDbType.Int) { Value = id } });
        }

        public void GetModel()
        {
            DataTable table = SqlHelper.FillTable(SqlHelper.GetConnStr(), "ProviderSort_GetModel", new[] { new SqlParameter("@id", SqlDbType.Int) { Value = id } });
            // When no row matches, pid and sortName keep their current values.
            if (table.Rows.Count == 0) return;
            pid = (int)table.Rows[0]["pid"];
            sortName = table.Rows[0]["sortName"].ToString();
        }

        public static DataTable GetList()
        {
            return SqlHelper.FillTable(SqlHelper.GetConnStr(), "ProviderSort_GetList");
        }

        public static bool HasCompanyInSort(int sortId)
        {
            // @IsExist is an output bit set by the procedure; the cast to bool needs it to come
            // back non-null.
            var parameters = new[] { new SqlParameter("@sortId", sortId), new SqlParameter("@IsExist", SqlDbType.Bit) { Direction = ParameterDirection.Output } };
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "ProviderSort_HasCompanyInSort", parameters);
            return (bool)parameters[1].Value;
        }
    }
}
