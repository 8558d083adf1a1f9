/*
 * Loads and saves quotation line rows held in the QuotationList table of a DataSet. The
 * constructor builds one SqlConnection from the ConnStr app setting and a SqlDataAdapter whose
 * insert, update and delete commands call stored procedures with parameters bound to row columns;
 * UpdateQuotationList pushes the table's pending changes through them in one transaction.
 * FillQuotationListWithSqlHelper fills that table through SqlHelper using the connection string
 * rather than the shared connection, so a caller fills, edits rows, then saves.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Configuration;
using FenreRex.ReportDataSet;
using Microsoft.ApplicationBlocks.Data;
namespace FenreRex.Function
{
	/// <summary>
	/// 报价明细数据访问层类
	/// </summary>
	class QuoteAccess
	{
		#region 属性和结构
		/// <summary>
		/// 数据库连接字符串
		/// </summary>
		private string _connstring = ConfigurationSettings.AppSettings["ConnStr"];
		/// <summary>
		/// 数据库连接
		/// </summary>
		private SqlConnection _conn;
		/// <summary>
		/// 控制表数据
		/// </summary>
		private SqlDataAdapter _contractDa;
		/// <summary>
		/// 类构造函数
		/// </summary>
		public QuoteAccess()
		{
			// One connection serves every save on this instance and is opened and closed inside
			// UpdateQuotationList, so two saves on the same object must not run at once.
			_conn = new SqlConnection(_connstring);
			//实例化，查找命令
			SqlCommand findCmd = new SqlCommand("QuotationList_GetListByOrderNO",_conn);
			findCmd.CommandType = CommandType.StoredProcedure;
			findCmd.Parameters.Add("@orderNO", SqlDbType.NVarChar, 50, "OrderNO");
			//实例化，新增命令
			SqlCommand insertCmd = new SqlCommand("QuotationList_ADD", _conn);
			insertCmd.CommandType = CommandType.StoredProcedure;
			// The fourth argument names the source column: at Update time each parameter takes its
			// value from that column of the row being written, so these names must match the
			// QuotationList columns exactly.
			insertCmd.Parameters.Add("@OrderNO", SqlDbType.NVarChar,50, "OrderNO");
			insertCmd.Parameters.Add("@Prd_itemNO", SqlDbType.NVarChar,30, "Prd_itemNO");
			insertCmd.Parameters.Add("@Prd_Size", SqlDbType.NVarChar,50, "Prd_Size");
			insertCmd.Parameters.Add("@PCSPIN", SqlDbType.Int,4, "PCSPIN");
			insertCmd.Parameters.Add("@Measure", SqlDbType.Float,8, "Measure");
			insertCmd.Parameters.Add("@CTN", SqlDbType.Int,4, "CTN");
			insertCmd.Parameters.Add("@PCS", SqlDbType.Int,4, "PCS");
			insertCmd.Parameters.Add("@Price", SqlDbType.NChar,10, "Price");
			insertCmd.Parameters.Add("@MeasureParam", SqlDbType.Float,8, "MeasureParam");
			insertCmd.Parameters.Add("@CTNParam", SqlDbType.Float,8, "CTNParam");
			insertCmd.Parameters.Add("@MomeyParam", SqlDbType.Float,8, "MomeyParam");
			insertCmd.Parameters.Add("@CreateDate", SqlDbType.DateTime,19, "CreateDate");

			//实例化，删除命令
			SqlCommand deleteCmd = new SqlCommand("QuotationList_Delete", _conn);
			deleteCmd.CommandType = CommandType.StoredProcedure;
			// Deletion passes only the id column.
			deleteCmd.Parameters.Add("@id", SqlDbType.Int,4, "id");
			//实例化，更新命令
			SqlCommand updateCmd = new SqlCommand("QuotationList_Update", _conn);
			updateCmd.CommandType = CommandType.StoredProcedure;
			updateCmd.Parameters.Add("@id", SqlDbType.Int,4, "id");
			updateCmd.Parameters.Add("@OrderNO", SqlDbType.NVarChar,50, "OrderNO");
			updateCmd.Parameters.Add("@Prd_itemNO", SqlDbType.NVarChar,30, "Prd_itemNO");
			updateCmd.Parameters.Add("@Prd_Size", SqlDbType.NVarChar,50, "Prd_Size");
			updateCmd.Parameters.Add("@PCSPIN", SqlDbType.Int,4, "PCSPIN");
			updateCmd.Parameters.Add("@Measure", SqlDbType.Float,8, "Measure");
			updateCmd.Parameters.Add("@CTN", SqlDbType.Int,4, "CTN");
			updateCmd.Parameters.Add("@PCS", SqlDbType.Int,4, "PCS");
			updateCmd.Parameters.Add("@Price", SqlDbType.NChar,10, "Price");
			updateCmd.Parameters.Add("@MeasureParam", SqlDbType.Float,8, "MeasureParam");
			updateCmd.Parameters.Add("@CTNParam", SqlDbType.Float,8,"CTNParam"); 
			updateCmd.Parameters.Add("@MomeyParam", SqlDbType.Float,8, "MomeyParam");
			updateCmd.Parameters.Add("@CreateDate", SqlDbType.DateTime,19, "CreateDate");

			//初始化命令
			_contractDa = new SqlDataAdapter(findCmd);
			_contractDa.UpdateCommand = updateCmd;
			_contractDa.InsertCommand = insertCmd;
			_contractDa.DeleteCommand = deleteCmd;
		}
		#endregion
		#region 公共方法
		/// <summary>
		/// 更新DataSet中的数据到数据库
		/// </summary>
		/// <param name="ds">包含数据的强类型DataSet</param>
		public void UpdateQuotationList(DataSet ds)
		{
			SqlTransaction transaction = null;
			try
			{
				//打开连接
				_conn.Open();
				//开始事务
				transaction = _conn.BeginTransaction();
				//从事务开始
				_contractDa.DeleteCommand.Transaction = transaction;
				_contractDa.UpdateCommand.Transaction = transaction;
				_contractDa.InsertCommand.Transaction = transaction;
				// Rows keep their pending state while the three batches run, so if a later batch
				// fails and the transaction rolls back, the DataSet still holds every change for
				// another attempt; AcceptChanges runs only after Commit.
				_contractDa.AcceptChangesDuringUpdate = false;
  
				// Modified rows go first, then deleted, then added, each batch picked by row state
				// from the same table.
				_contractDa.Update(ds.Tables["QuotationList"].Select("","",DataViewRowState.ModifiedCurrent));
 
				_contractDa.Update(ds.Tables["QuotationList"].Select("","",DataViewRowState.Deleted));
 
				_contractDa.Update(ds.Tables["QuotationList"].Select("","",DataViewRowState.Added));
  
  
				transaction.Commit();
				// Marks all rows unchanged and drops deleted rows from the table, only once the
				// database has committed.
				ds.Tables["QuotationList"].AcceptChanges();
			}
			catch(Exception ex)
			{
				// The transaction is still null when Open or BeginTransaction throws, so there is
				// nothing to roll back then; a missing QuotationList table also lands here, as a
				// null reference.
				if(transaction != null)
					transaction.Rollback();
				throw new Exception("更新数据出错",ex);
			}
			finally
			{
				if(_conn.State != ConnectionState.Closed)
					_conn.Close();
			}
		}
		/// <summary>
		/// 填充DataSet
		/// </summary>
		/// <param name="ds">需要填充的DataSet</param>
		public  void FillQuotationListWithSqlHelper(QuoteDataSet ds,string orderNO)
		{
			SqlParameter[] paramArray = new SqlParameter[]{
																new SqlParameter("@OrderNO", SqlDbType.NVarChar, 100, "OrderNO")};
			paramArray[0].Value=orderNO;
			// The result set is mapped into the QuotationList table, the same table
			// UpdateQuotationList later reads.
			SqlHelper.FillDataset(_connstring,CommandType.StoredProcedure,"QuotationList_GetListByOrderNO",ds,new string[]{"QuotationList"},paramArray);
		}
		#endregion
	}
}
