/*
 * Reads and writes rows of the QuotationList table with inline parameterized SQL. Each method gets
 * a command from DataBase.CreatCmd, runs it and closes the command's connection itself. Add
 * inserts a row and returns its new identity. Update and Delete find their row by id. GetList
 * returns every column, with an optional caller-written filter.
 */
using System;
using System.Data;
using System.Text;
using System.Data.SqlClient;
namespace FenreRex.DAL
{
	/// <summary>
	/// 数据访问类:QuotationList
	/// </summary>
	internal class QuotationList
	{
		public QuotationList()
		{}
		#region  BasicMethod

		/// <summary>
		/// 增加一条数据
		/// </summary>
		public int Add(FenreRex.Model.QuotationList model)
		{
			// The column list and the value list must stay in the same order as each other. The
			// parameters are matched by name, so their array order matters only for the index
			// assignments below.
			StringBuilder strSql=new StringBuilder();
			strSql.Append("insert into QuotationList(");
			strSql.Append("OrderNO,Prd_itemNO,Prd_Size,PCSPIN,Measure,CTN,PCS,Price,MeasureParam,CTNParam,MomeyParam,CreateDate)");
			strSql.Append(" values (");
			strSql.Append("@OrderNO,@Prd_itemNO,@Prd_Size,@PCSPIN,@Measure,@CTN,@PCS,@Price,@MeasureParam,@CTNParam,@MomeyParam,@CreateDate)");
            // Runs in the same batch as the insert, so the scalar result is the identity value
            // that this insert created.
            strSql.Append(";select @@IDENTITY");
            SqlParameter[] parameters = {
					new SqlParameter("@OrderNO", SqlDbType.NVarChar,50),
					new SqlParameter("@Prd_itemNO", SqlDbType.NVarChar,30),
					new SqlParameter("@Prd_Size", SqlDbType.NVarChar,50),
					new SqlParameter("@PCSPIN", SqlDbType.Int,4),
					new SqlParameter("@Measure", SqlDbType.Float,8),
					new SqlParameter("@CTN", SqlDbType.Int,4),
					new SqlParameter("@PCS", SqlDbType.Int,4),
					new SqlParameter("@Price", SqlDbType.NChar),
					new SqlParameter("@MeasureParam", SqlDbType.Float,8),
					new SqlParameter("@CTNParam", SqlDbType.Float,8),
					new SqlParameter("@MomeyParam", SqlDbType.Float,8),
					new SqlParameter("@CreateDate", SqlDbType.DateTime)};
			parameters[0].Value = model.OrderNO;
			parameters[1].Value = model.Prd_itemNO;
			parameters[2].Value = model.Prd_Size;
			parameters[3].Value = model.PCSPIN;
			parameters[4].Value = model.Measure;
			parameters[5].Value = model.CTN;
			parameters[6].Value = model.PCS;
			parameters[7].Value = model.Price;
			parameters[8].Value = model.MeasureParam;
			parameters[9].Value = model.CTNParam;
			parameters[10].Value = model.MomeyParam;
			parameters[11].Value = model.CreateDate;

			SqlCommand cmd = DataBase.CreatCmd(strSql.ToString(), parameters);
			// ExecuteScalar returns the first column of the first row, which here is the
			// @@IDENTITY value.
			object obj = cmd.ExecuteScalar();
			cmd.Connection.Close();
			// A null scalar returns 1 rather than a key; otherwise the identity is converted, so a
			// decimal 57 becomes 57.
			if (obj == null)
			{
                return 1;
			}
			else
			{
				return Convert.ToInt32(obj);
			}
		}
		/// <summary>
		/// 更新一条数据
		/// </summary>
		public void Update(FenreRex.Model.QuotationList model)
		{
			StringBuilder strSql=new StringBuilder();
			strSql.Append("update QuotationList set ");
			strSql.Append("OrderNO=@OrderNO,");
			strSql.Append("Prd_itemNO=@Prd_itemNO,");
			strSql.Append("Prd_Size=@Prd_Size,");
			strSql.Append("PCSPIN=@PCSPIN,");
			strSql.Append("Measure=@Measure,");
			strSql.Append("CTN=@CTN,");
			strSql.Append("PCS=@PCS,");
			strSql.Append("Price=@Price,");
			strSql.Append("MeasureParam=@MeasureParam,");
			strSql.Append("CTNParam=@CTNParam,");
			strSql.Append("MomeyParam=@MomeyParam,");
			strSql.Append("CreateDate=@CreateDate");
			// Every column except id is set from the model in one statement; id only selects the
			// row.
			strSql.Append(" where id=@id ");
			SqlParameter[] parameters = {
					new SqlParameter("@id", SqlDbType.Int,4),
					new SqlParameter("@OrderNO", SqlDbType.NVarChar,50),
					new SqlParameter("@Prd_itemNO", SqlDbType.NVarChar,30),
					new SqlParameter("@Prd_Size", SqlDbType.NVarChar,50),
					new SqlParameter("@PCSPIN", SqlDbType.Int,4),
					new SqlParameter("@Measure", SqlDbType.Float,8),
					new SqlParameter("@CTN", SqlDbType.Int,4),
					new SqlParameter("@PCS", SqlDbType.Int,4),
					new SqlParameter("@Price", SqlDbType.NChar),
					new SqlParameter("@MeasureParam", SqlDbType.Float,8),
					new SqlParameter("@CTNParam", SqlDbType.Float,8),
					new SqlParameter("@MomeyParam", SqlDbType.Float,8),
					new SqlParameter("@CreateDate", SqlDbType.DateTime)};
			// Index 0 is the id here, so each other index is one higher than in Add.
			parameters[0].Value = model.id;
			parameters[1].Value = model.OrderNO;
			parameters[2].Value = model.Prd_itemNO;
			parameters[3].Value = model.Prd_Size;
			parameters[4].Value = model.PCSPIN;
			parameters[5].Value = model.Measure;
			parameters[6].Value = model.CTN;
			parameters[7].Value = model.PCS;
			parameters[8].Value = model.Price;
			parameters[9].Value = model.MeasureParam;
			parameters[10].Value = model.CTNParam;
			parameters[11].Value = model.MomeyParam;
			parameters[12].Value = model.CreateDate;
			SqlCommand run = DataBase.CreatCmd(strSql.ToString(), parameters);
			run.ExecuteNonQuery();
			run.Connection.Close();
		}

		/// <summary>
		/// 删除一条数据
		/// </summary>
		public void Delete(int id)
		{
			
			StringBuilder strSql=new StringBuilder();
			strSql.Append("delete QuotationList ");
			strSql.Append(" where id=@id ");
			SqlParameter[] parameters = {
					new SqlParameter("@id", SqlDbType.Int,4)			};
			parameters[0].Value = id;


			SqlCommand run = DataBase.CreatCmd(strSql.ToString(), parameters);
			run.ExecuteNonQuery();
			run.Connection.Close();
		}
		/// <summary>
		/// 得到数据列表
		/// </summary>
		public DataSet GetList(string strWhere)
		{
			StringBuilder strSql=new StringBuilder();
			strSql.Append("select id,OrderNO,Prd_itemNO,Prd_Size,PCSPIN,Measure,CTN,PCS,Price,MeasureParam,CTNParam,MomeyParam,CreateDate ");
			strSql.Append(" FROM QuotationList ");
			// A blank or whitespace-only filter returns every row. Otherwise strWhere is appended
			// after "where" as given, so it must be complete condition text.
			if(strWhere.Trim()!="")
			{
				strSql.Append(" where "+strWhere);
			}
			SqlCommand cmd = DataBase.CreatCmd(strSql.ToString());
			DataSet ds = new DataSet();
			// Fill puts the rows into a new table inside ds, so callers read them from
			// ds.Tables[0].
			new SqlDataAdapter(cmd).Fill(ds);
			cmd.Connection.Close();
			return ds;
		}

		#endregion  BasicMethod
		#region  ExtensionMethod

		#endregion  ExtensionMethod
	}
}
