// Stand-in for Microsoft.ApplicationBlocks.Data (the Data Access Application Block): only the
// member the product manager calls, SqlHelper.FillDataset, over System.Data.SqlClient.
using System.Data;
using System.Data.SqlClient;

namespace Microsoft.ApplicationBlocks.Data
{
    public sealed class SqlHelper
    {
        SqlHelper() { }

        /// <summary>Runs the command and fills its result sets into the named tables of the data set, in order.</summary>
        public static void FillDataset(string connectionString, CommandType commandType, string commandText, DataSet dataSet,
            string[] tableNames, params SqlParameter[] commandParameters)
        {
            using (var connection = new SqlConnection(connectionString))
            using (var command = new SqlCommand(commandText, connection) { CommandType = commandType })
            {
                if (commandParameters != null)
                    foreach (SqlParameter p in commandParameters)
                        if (p != null) command.Parameters.Add(p);
                var adapter = new SqlDataAdapter(command);
                for (int i = 0; tableNames != null && i < tableNames.Length; i++)
                    adapter.TableMappings.Add(i == 0 ? "Table" : "Table" + i, tableNames[i]);
                adapter.Fill(dataSet);
                command.Parameters.Clear();
            }
        }
    }
}
