/*
 * Saves, changes, removes and lists named custom expressions by calling four stored procedures,
 * each passed the connection string from SqlHelper.GetConnStr() and typed SqlParameters. Add reads
 * the new row's identity back into the id field from an output parameter. Update and Delete select
 * the row by expression name alone, and Getlist returns all rows as a DataTable. The
 * ExpressionName and Expression properties are plain holders that no method here reads or writes.
 */
using System.Data;
using System.Data.SqlClient;
using Ellanor.Functions;
namespace FenreRex.DAL.Expression
{
    internal class Expressions
    {
        private int _id;
        private string _expressionname;
        private string _expression;
        #region "添加自定义表达式"
        public bool Add(string expressionName, string expression)
        {
            SqlParameter[] prams = { 
                                       new SqlParameter("@ID",SqlDbType.Int,4), 
                                       new SqlParameter("@ExpressionName",SqlDbType.NVarChar,50), 
                                       new SqlParameter("@Expression",SqlDbType.NVarChar,500)
                                   };
            // @ID carries no input value; the procedure fills it, and it can be read only after
            // ExecuteNonQuery returns.
            prams[0].Direction = ParameterDirection.Output;
            prams[1].Value = expressionName;
            prams[2].Value = expression;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Expression_Add", prams);
            // The id property keeps this value whether or not the add counts as a success.
            _id = (int)prams[0].Value;
            // Success means a positive id: 17 returns true, while 0 or -1 returns false.
            if (_id > 0)
                return true;
            return false;
        }
        #endregion
        #region "更新自定义表达式"
        /// <summary>
        /// The name is only the lookup key here, so this call can change the expression text but
        /// never the name itself.
        /// </summary>
        public void Update(string expressionName, string expression)
        {
            SqlParameter[] prams = { 
                                       new SqlParameter("@ExpressionName",SqlDbType.NVarChar,50), 
                                       new SqlParameter("@Expression",SqlDbType.NVarChar,500)
                                   };
            prams[0].Value = expressionName;
            prams[1].Value = expression;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Expression_Update", prams);
        }
        #endregion
        #region "删除自定义表达式"
        public void Delete(string ExpressionName)
        {
            SqlParameter[] prams = { 
                                       new SqlParameter("@ExpressionName",SqlDbType.NVarChar,50)
                                   };
            prams[0].Value = ExpressionName;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Expression_Delete", prams);
        }
        #endregion
        #region "获取自定义表达式列表"
        public DataTable Getlist()
        {
            // The call takes no parameters, so the procedure alone decides which rows and columns
            // come back.
            return SqlHelper.FillTable(SqlHelper.GetConnStr(), "Expression_GetList");
        }
        #endregion

        #region 公共属性
        public int id
        {
            get { return _id; }
            set { _id = value; }
        }
        public string ExpressionName
        {
            get { return _expressionname; }
            set { _expressionname = value; }
        }
        public string Expression
        {
            get { return _expression; }
            set { _expression = value; }
        }
        #endregion
    }
}
