/*
 * Gives callers access to quotation header rows through stored procedures: each method builds a
 * SqlParameter array, fills it by index from its arguments or from a FenreRex.Model.QuotationNo,
 * and passes it with a procedure name to the DataBase helper. The class has no fields, so calls
 * share no state and can come in any order; results are whatever the helper returns, handed back
 * as a bool, an int or a DataTable.
 */
using System;
using System.Data;
using System.Text;
using System.Data.SqlClient;
using FenreRex.Function;
namespace FenreRex.DAL
{
	/// <summary>
	/// 数据访问类:QuotationNo
	/// </summary>
	class QuotationNo
	{
		public QuotationNo()
		{}
		#region  BasicMethod

		/// <summary>
		/// 是否存在该记录
		/// </summary>
		public bool Exists(string OrderNO)
		{
			// The size 50 limits the string sent for @OrderNO, so a longer order number is cut to
			// 50 characters before it reaches the procedure.
			SqlParameter[] parameters = {
					new SqlParameter("@OrderNO", SqlDbType.NVarChar,50)};
			parameters[0].Value = OrderNO;

			// Only a scalar of exactly 0 yields true; every other value yields false.
			if(DataBase.RunExecuteScalar1("QuotationNo_Exists", parameters)==0)
			{
				return true;
			}
			else
			{
				return false;
			}
		}


		/// <summary>
		/// 增加一条数据
		/// </summary>
		public int Add(FenreRex.Model.QuotationNo model)
		{
			// The positions in this array are the indexes used in the Value assignments below, so
			// adding or reordering a parameter means shifting every later assignment with it.
			SqlParameter[] parameters = {
					new SqlParameter("@OrderNO", SqlDbType.NVarChar,50),
					new SqlParameter("@Customer", SqlDbType.NVarChar,30),
					new SqlParameter("@ATTN", SqlDbType.NVarChar,30),
					new SqlParameter("@TEL", SqlDbType.NVarChar,50),
					new SqlParameter("@FAX", SqlDbType.NVarChar,50),
					new SqlParameter("@FM", SqlDbType.NVarChar,30),
					new SqlParameter("@QuoteDate", SqlDbType.NVarChar,50),
					new SqlParameter("@PriceTerm", SqlDbType.NVarChar,30),
					new SqlParameter("@MoneyType", SqlDbType.NVarChar,20),
					new SqlParameter("@Container", SqlDbType.NVarChar,50),
					new SqlParameter("@CreateDate", SqlDbType.DateTime),
					new SqlParameter("@Payment", SqlDbType.Money,8)};
			parameters[0].Value = model.OrderNO;
			parameters[1].Value = model.Customer;
			parameters[2].Value = model.ATTN;
			parameters[3].Value = model.TEL;
			parameters[4].Value = model.FAX;
			parameters[5].Value = model.FM;
			parameters[6].Value = model.QuoteDate;
			parameters[7].Value = model.PriceTerm;
			parameters[8].Value = model.MoneyType;
			parameters[9].Value = model.Container;
			parameters[10].Value = model.CreateDate;
			// Money is a fixed-size type, so the size 8 given for @Payment has no effect on what
			// is sent.
			parameters[11].Value = model.Payment;
			
			// The integer from RunExecute reaches the caller unchanged: 0 returns 0 and any other
			// value returns itself.
			int result=DataBase.RunExecute("QuotationNo_ADD", parameters);
			if (result==0)
			{
				return 0;
			}
			else
			{
				return  Convert.ToInt32(result);
			}
		}
		/// <summary>
		/// 更新一条数据
		/// </summary>
		public void Update(FenreRex.Model.QuotationNo model)
		{
			// Same layout as Add with @id inserted at index 0, so each field here sits one index
			// higher than in Add; model.id supplies @id.
			SqlParameter[] parameters = {
					new SqlParameter("@id", SqlDbType.Int,4),
					new SqlParameter("@OrderNO", SqlDbType.NVarChar,50),
					new SqlParameter("@Customer", SqlDbType.NVarChar,30),
					new SqlParameter("@ATTN", SqlDbType.NVarChar,30),
					new SqlParameter("@TEL", SqlDbType.NVarChar,50),
					new SqlParameter("@FAX", SqlDbType.NVarChar,50),
					new SqlParameter("@FM", SqlDbType.NVarChar,30),
					new SqlParameter("@QuoteDate", SqlDbType.NVarChar,50),
					new SqlParameter("@PriceTerm", SqlDbType.NVarChar,30),
					new SqlParameter("@MoneyType", SqlDbType.NVarChar,20),
					new SqlParameter("@Container", SqlDbType.NVarChar,50),
					new SqlParameter("@CreateDate", SqlDbType.DateTime),
					new SqlParameter("@Payment", SqlDbType.Money,8)};
			parameters[0].Value = model.id;
			parameters[1].Value = model.OrderNO;
			parameters[2].Value = model.Customer;
			parameters[3].Value = model.ATTN;
			parameters[4].Value = model.TEL;
			parameters[5].Value = model.FAX;
			parameters[6].Value = model.FM;
			parameters[7].Value = model.QuoteDate;
			parameters[8].Value = model.PriceTerm;
			parameters[9].Value = model.MoneyType;
			parameters[10].Value = model.Container;
			parameters[11].Value = model.CreateDate;
			parameters[12].Value = model.Payment;

			DataBase.RunExecute("QuotationNo_Update", parameters);
		}

		/// <summary>
		/// 删除一条数据
		/// </summary>
		public void Delete(int id,string OrderNO)
		{
			
			StringBuilder strSql=new StringBuilder();
			strSql.Append("delete QuotationNo ");
			strSql.Append(" where id=@id and OrderNO=@OrderNO ");
			SqlParameter[] parameters = {
					new SqlParameter("@id", SqlDbType.Int,4),
					new SqlParameter("@OrderNO", SqlDbType.NVarChar,50)			};
			parameters[0].Value = id;
			parameters[1].Value = OrderNO;

		}

		/// <summary>
		/// 获得数据列表
		/// </summary>
		public DataTable GetList(string orderNo)
		{
			SqlParameter[] parameters = {
					new SqlParameter("@OrderNO", SqlDbType.NVarChar,50)			};
			parameters[0].Value =orderNo;
			return DataBase.RunProcGetTable("QuotationNo_GetList",parameters);
		}
		/// <summary>
		/// 获得数据列表
		/// </summary>
		public DataTable GetOrderNo()
		{
			// The only call here with no parameters, so the overload of RunProcGetTable that takes
			// no array is used.
			return DataBase.RunProcGetTable("QuotationNo_GetNO");
		}
		/// <summary>
		/// 获得数据列表
		/// </summary>
		public DataTable GetAllList(string d1,string d2,string orderno,string customer)
		{
			// D1 and D2 are capped at 19 characters, so a longer string passed for either is
			// shortened before the procedure sees it; all four filters go as text, leaving any
			// parsing or matching to the procedure.
			SqlParameter[] parameters = {
					new SqlParameter("@D1", SqlDbType.NVarChar,19),
					new SqlParameter("@D2", SqlDbType.NVarChar,19),
					new SqlParameter("@OrderNO", SqlDbType.NVarChar,50),
					new SqlParameter("@customer", SqlDbType.NVarChar,50)	};
			parameters[0].Value = d1;
			parameters[1].Value = d2;
			parameters[2].Value = orderno;
			parameters[3].Value = customer;

			return DataBase.RunProcGetTable("QuotationNo_GetAllList",parameters);
		}
		#endregion
	}
}
