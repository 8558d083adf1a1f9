/*
 * Fetches a report DataSet by passing a table name and a column to the Report stored procedure
 * through DataBase.RunProcGetDataSet.
 */
using System.Data;
using System.Data.SqlClient;
using FenreRex.DAL;

namespace FenreRex.BLL
{
    /// <summary>
    ///     报表
    /// </summary>
    internal class Report
    {
        public static DataSet Thumbnails_Top(string tablename, string col)
        {
            // The types of @tbl and @Col are inferred from the string values.
            var parameters = new[]
            {
                new SqlParameter("@tbl", tablename),
                new SqlParameter("@Col", col)
            };
            return DataBase.RunProcGetDataSet("Report", parameters);
        }

        public Report()
        {
        }
    }
}
