/*
 * Reads and writes rows of the Container table, keyed by id and ContainerName together. Each
 * method builds its SQL, gets a command from DataBase.CreatCmd, runs it, then closes the command's
 * connection. The two GetList overloads return either a DataSet from an optional raw filter or a
 * DataTable from a stored procedure.
 */
using System;
using System.Data;
using System.Text;
using System.Data.SqlClient;
using Microsoft.ApplicationBlocks.Data;
using FenreRex.Model;
namespace FenreRex.DAL
{
	/// <summary>
	/// 数据访问类:Container
	/// </summary>
	internal class Container
	{
		public Container()
		{}
		#region  BasicMethod

		/// <summary>
		/// 增加一条数据
		/// </summary>
		public int Add(FenreRex.Model.Container model)
		{
			StringBuilder strSql=new StringBuilder();
			strSql.Append("insert into Container(");
			strSql.Append("ContainerName,ContainerSize)");
			strSql.Append(" values (");
			strSql.Append("@ContainerName,@ContainerSize)");
			// The appended select @@IDENTITY makes the batch return the identity generated by the
			// insert, which ExecuteScalar reads.
			strSql.Append(";select @@IDENTITY");
			SqlParameter[] parameters = {
					new SqlParameter("@ContainerName", SqlDbType.NVarChar,30),
					new SqlParameter("@ContainerSize", SqlDbType.NVarChar,30)};
			parameters[0].Value = model.ContainerName;
			parameters[1].Value = model.ContainerSize;

			SqlCommand cmd = DataBase.CreatCmd(strSql.ToString(), parameters);
			object obj = cmd.ExecuteScalar();
			cmd.Connection.Close();
			// A null scalar yields 1; otherwise the new identity is returned, e.g. 17 for a row
			// numbered 17.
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
		public void Update(FenreRex.Model.Container model)
		{
			StringBuilder strSql=new StringBuilder();
			strSql.Append("update Container set ");
			strSql.Append("ContainerSize=@ContainerSize");
			// Both id and ContainerName must match, so only ContainerSize can change; a name
			// differing from the stored one updates nothing.
			strSql.Append(" where id=@id and ContainerName=@ContainerName ");
			SqlParameter[] parameters = {
					new SqlParameter("@id", SqlDbType.Int,4),
					new SqlParameter("@ContainerName", SqlDbType.NVarChar,30),
					new SqlParameter("@ContainerSize", SqlDbType.NVarChar,30)};
			parameters[0].Value = model.id;
			parameters[1].Value = model.ContainerName;
			parameters[2].Value = model.ContainerSize;



			SqlCommand run = DataBase.CreatCmd(strSql.ToString(), parameters);
			run.ExecuteNonQuery();
			run.Connection.Close();
		}

		/// <summary>
		/// 删除一条数据
		/// </summary>
		public void Delete(int id,string ContainerName)
		{
			
			StringBuilder strSql=new StringBuilder();
			strSql.Append("delete Container ");
			// Same two-column match as Update; when nothing matches, no row is removed and no
			// error is raised.
			strSql.Append(" where id=@id and ContainerName=@ContainerName ");
			SqlParameter[] parameters = {
					new SqlParameter("@id", SqlDbType.Int,4),
					new SqlParameter("@ContainerName", SqlDbType.NVarChar,50)			};
			parameters[0].Value = id;
			parameters[1].Value = ContainerName;

			SqlCommand run = DataBase.CreatCmd(strSql.ToString(), parameters);
			run.ExecuteNonQuery();
			run.Connection.Close();
		}

		/// <summary>
		/// 获得数据列表
		/// </summary>
		public DataSet GetList(string strWhere)
		{
			StringBuilder strSql=new StringBuilder();
			strSql.Append("select id,ContainerName,ContainerSize ");
			strSql.Append(" FROM Container ");
			// strWhere is appended verbatim as SQL; empty or whitespace returns every row, and
			// null throws on Trim.
			if(strWhere.Trim()!="")
			{
				strSql.Append(" where "+strWhere);
			}

			SqlCommand cmd = DataBase.CreatCmd(strSql.ToString());
			DataSet ds = new DataSet();
			new SqlDataAdapter(cmd).Fill(ds);
			cmd.Connection.Close();
			return ds;
		}
		public DataTable GetList()
		{
			return DataBase.RunProcGetTable("Container_GetList");
		}
		#endregion  BasicMethod
	}
}
