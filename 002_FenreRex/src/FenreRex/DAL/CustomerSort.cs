/*
 * Models a customer category with an id, a parent id and a name, and maps each operation to a
 * CustomerSort_ stored procedure through SqlHelper. Add and GetModel write the database's values
 * back into the instance, while Delete, GetList and HasCompanyInSort are static and work on ids
 * alone. Every call reads its connection string from configuration.
 */
using System.Data;
using System.Data.SqlClient;
using Ellanor.Functions;

namespace FenreRex.DAL
{
    /// <summary>
    ///     客户分类
    /// </summary>
    public class CustomerSort
    {
        private int _id;
        private int _pid;
        private string _sortname;

        public CustomerSort()
        {
        }

        public CustomerSort(int id)
        {
            _id = id;
        }

        public CustomerSort(int pid, string name)
        {
            _pid = pid;
            _sortname = name;
        }

        public int id
        {
            get { return _id; }
            set { _id = value; }
        }

        public int pid
        {
            get { return _pid; }
            set { _pid = value; }
        }

        public string SortName
        {
            get { return _sortname; }
            set { _sortname = value; }
        }

        /// <summary>
        ///     新增分类
        /// </summary>
        public bool Add()
        {
            // The new id comes back through the @id output parameter. It is read only after
            // ExecuteNonQuery returns, stored in the instance, and a value above 0 counts as
            // success.
            var parameters = new[]
            {
                new SqlParameter("@id", SqlDbType.Int, 4),
                new SqlParameter("@pid", SqlDbType.Int, 4),
                new SqlParameter("@SortName", SqlDbType.NVarChar, 50)
            };
            parameters[0].Direction = ParameterDirection.Output;
            parameters[1].Value = pid;
            parameters[2].Value = SortName;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "CustomerSort_ADD", parameters);
            _id = (int) parameters[0].Value;
            return _id > 0;
        }

        /// <summary>
        ///     修改分类
        /// </summary>
        public void Update()
        {
            var parameters = new[]
            {
                new SqlParameter("@id", SqlDbType.Int, 4),
                new SqlParameter("@pid", SqlDbType.Int, 4),
                new SqlParameter("@SortName", SqlDbType.NVarChar, 50)
            };
            parameters[0].Value = id;
            parameters[1].Value = pid;
            parameters[2].Value = SortName;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "CustomerSort_Update", parameters);
        }

        /// <summary>
        ///     删除分类
        /// </summary>
        public static void Delete(int id)
        {
            var parameters = new[]
            {
                new SqlParameter("@id", SqlDbType.Int, 4)
            };
            parameters[0].Value = id;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "CustomerSort_Delete", parameters);
        }

        /// <summary>
        ///     按编号读取分类
        /// </summary>
        public void GetModel()
        {
            // Looks up the category by the current _id. When no row is returned, the instance
            // keeps its previous values.
            var parameters = new[]
            {
                new SqlParameter("@id", SqlDbType.Int, 4)
            };
            parameters[0].Value = _id;
            var dataSet = SqlHelper.FillDataSet(SqlHelper.GetConnStr(), "CustomerSort_GetModel", parameters);
            if (dataSet.Tables[0].Rows.Count > 0)
            {
                var row = dataSet.Tables[0].Rows[0];
                // A NULL column reads as DBNull, whose ToString is an empty string, so an empty
                // check skips NULL ids and parent ids instead of letting int.Parse fail.
                if (row["id"].ToString() != "")
                {
                    id = int.Parse(row["id"].ToString());
                }
                if (row["pid"].ToString() != "")
                {
                    pid = int.Parse(row["pid"].ToString());
                }
                SortName = row["SortName"].ToString();
            }
        }

        /// <summary>
        ///     分类列表
        /// </summary>
        public static DataTable GetList()
        {
            return SqlHelper.FillTable(SqlHelper.GetConnStr(), "CustomerSort_GetList");
        }

        /// <summary>
        ///     分类下是否存在公司
        /// </summary>
        public static bool HasCompanyInSort(int sortId)
        {
            // @sortId takes its Int type from the boxed int, and @IsExist is a bit output that the
            // procedure sets. Its value is cast to bool after the call.
            var parameters = new[]
            {
                new SqlParameter("@sortId", sortId),
                new SqlParameter("@IsExist", SqlDbType.Bit)
            };
            parameters[1].Direction = ParameterDirection.Output;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "CustomerSort_HasCompanyInSort", parameters);
            return (bool) parameters[1].Value;
        }
    }
}
