/*
 * Wraps ADO.NET access to SQL Server in static helpers that build a SqlCommand and run it.
 * Connections come from ReturnConn, which reads the "ConnStr" app setting and returns an opened
 * connection. The CreatCmd_SP overloads make stored-procedure commands and the CreatCmd overloads
 * make plain-text commands; each can attach parameters or reuse a connection the caller passes in.
 * The Run* methods sit on these builders. Reader methods return an open SqlDataReader that closes
 * its connection when the reader is closed, while the table, dataset, non-query and scalar methods
 * close the connection themselves before returning.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Configuration;

namespace FenreRex.DAL
{
	internal class DataBase
	{
	  /// <summary>
	  /// Holds the single instance created by getInstance; none of the static helpers read it.
	  /// </summary>
	  private static DataBase _instance; 


		/// <summary>
		/// Protected, so outside code obtains the object through getInstance while derived classes
		/// can still construct it.
		/// </summary>
		protected 	DataBase(){   }

		
		public static DataBase getInstance()
		///<summary>
		///Singleton 模式的实例方法
		///</summary>
		{
			// Created on the first call and returned unchanged on every later call.
			if (_instance == null)
			{
				_instance = new DataBase();
			}
			return _instance;
		}
		public static SqlConnection ReturnConn()
		{
            // Each call builds a new SqlConnection from the "ConnStr" app setting, and the caller
            // owns it and must close it.
            string strConn = ConfigurationSettings.AppSettings["ConnStr"];
		    SqlConnection Conn = new SqlConnection(strConn);
			// A freshly constructed connection starts Closed, so this opens it on every call.
			if(Conn.State==ConnectionState.Closed)
			{
				Conn.Open();
			}
     		return Conn;
		}

		
	   public static SqlCommand CreatCmd_SP(string procName,SqlParameter[] prams)
		{   	      
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=new SqlCommand();

			Cmd.CommandType=CommandType.StoredProcedure;
			Cmd.Connection=Conn;
			Cmd.CommandText=procName;
			// A null array adds nothing, and null entries are skipped, so an array such as {p1,
			// null, p3} attaches only p1 and p3.
			if(prams!=null)
			{
				foreach(SqlParameter parameter in prams)
				{
					if(parameter!=null)   
					  Cmd.Parameters.Add(parameter);
				
				}   
			
			}
			return Cmd;	    
		}  
 
 
		public static SqlCommand CreatCmd_SP(string procName,SqlParameter[] prams,SqlConnection Conn)
		{ 
 
			SqlConnection Connection=Conn;
			// Reuses the caller's connection and opens it only when closed, so a connection that
			// is already open is left as it is.
			if(Connection.State==ConnectionState.Closed)
			{
				Connection.Open();
			}			

			SqlCommand Cmd=new SqlCommand();

			Cmd.CommandType=CommandType.StoredProcedure;
			Cmd.Connection=Connection;
			Cmd.CommandText=procName;
			if(prams!=null)
			{
				foreach(SqlParameter parameter in prams)
				{
					if(parameter!=null)   
						Cmd.Parameters.Add(parameter);
				
				}   
			
			}
			return Cmd;

		}

		public static SqlCommand CreatCmd_SP(string procName,SqlConnection Conn)
		{ 
 
			SqlConnection Connection=Conn;
			if(Connection.State==ConnectionState.Closed)Connection.Open();
			SqlCommand Cmd=new SqlCommand();

			Cmd.CommandType=CommandType.StoredProcedure;
			Cmd.CommandText=procName;
			Cmd.Connection=Connection;
			return Cmd;

		}

		public static SqlCommand CreatCmd_SP(string procName)
		{ 
	      
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=new SqlCommand();

			Cmd.CommandType=CommandType.StoredProcedure;
			Cmd.Connection=Conn;
			Cmd.CommandText=procName;  
			return Cmd;

		}
  
		/// <summary>
		/// Mirrors the stored-procedure builder, but CommandType.Text makes procName run as a SQL
		/// statement rather than as a procedure name.
		/// </summary>
		public static SqlCommand CreatCmd(string procName,SqlParameter[] prams)
		{   	      
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=new SqlCommand();

			Cmd.CommandType=CommandType.Text;
			Cmd.Connection=Conn;
			Cmd.CommandText=procName;

			if(prams!=null)
			{
				foreach(SqlParameter parameter in prams)
				{
					if(parameter!=null)   
						Cmd.Parameters.Add(parameter);
				
				}   
			
			}
			return Cmd;	    
		}  
 
 
		public static SqlCommand CreatCmd(string procName,SqlParameter[] prams,SqlConnection Conn)
		{ 
 
			SqlConnection Connection=Conn;
			if(Connection.State==ConnectionState.Closed)
			{
				Connection.Open();
			}			

			SqlCommand Cmd=new SqlCommand();

			Cmd.CommandType=CommandType.Text;
			Cmd.Connection=Connection;
			Cmd.CommandText=procName;
			if(prams!=null)
			{
				foreach(SqlParameter parameter in prams)
				{
					if(parameter!=null)   
						Cmd.Parameters.Add(parameter);
				
				}   
			
			}
			return Cmd;

		}

		public static SqlCommand CreatCmd(string procName,SqlConnection Conn)
		{ 
 
			SqlConnection Connection=Conn;
			if(Connection.State==ConnectionState.Closed) Connection.Open();
			SqlCommand Cmd=new SqlCommand();

			Cmd.CommandType=CommandType.Text;
			Cmd.CommandText=procName;
			Cmd.Connection=Connection;
			return Cmd;

		}

		public static SqlCommand CreatCmd(string procName)
		{ 
	      
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=new SqlCommand();

			Cmd.CommandType=CommandType.Text;
			Cmd.Connection=Conn;
			Cmd.CommandText=procName;  
			return Cmd;

		}
		 
		
		public static SqlDataReader RunProcGetReader(string procName,SqlParameter[] prams)
		{   	   				
			// Built through CreatCmd, so procName is sent as SQL text here.
			SqlCommand Cmd=CreatCmd(procName,prams);
			// CloseConnection ties the connection to the reader: closing the reader closes the
			// connection ReturnConn opened, and nothing else in this method closes it.
			SqlDataReader Reader=Cmd.ExecuteReader(CommandBehavior.CloseConnection);
			return Reader;
			
		}//方法结束
	
	
		public static SqlDataReader RunProcGetReader(string procName,SqlParameter[] prams,SqlConnection Conn)
		{   				
			SqlCommand Cmd=CreatCmd(procName,prams,Conn);
			SqlDataReader Reader=Cmd.ExecuteReader(CommandBehavior.CloseConnection);
			return Reader;
			
		}//方法结束
	
		public static SqlDataReader RunProcGetReader(string procName,SqlConnection Conn)
		{   				
			SqlCommand Cmd=CreatCmd(procName,Conn);
			SqlDataReader Reader=Cmd.ExecuteReader(CommandBehavior.CloseConnection);
			return Reader;
			
		}//方法结束
	
		public static SqlDataReader RunProcGetReader(string procName)
		{   				
			// This overload builds a stored-procedure command, unlike the other reader overloads,
			// which build text commands.
			SqlCommand Cmd=CreatCmd_SP(procName);
			SqlDataReader Reader=Cmd.ExecuteReader(CommandBehavior.CloseConnection);
			return Reader;
			
		}//方法结束
		
		
		/// <summary>
		/// 直接得到表格的方式的重载方法
		/// </summary>
		public static DataTable RunProcGetTable(string procName,SqlParameter[] prams,SqlConnection Conn)
		{  
			SqlCommand Cmd=CreatCmd(procName,prams,Conn);
			SqlDataAdapter Adapter=new SqlDataAdapter(); 
			DataSet MyDataSet=new DataSet();
			Adapter.SelectCommand=Cmd;
			Adapter.Fill(MyDataSet);    
			// Only the first result set is returned; if the command yields no result set,
			// Tables[0] throws.
			DataTable tb=MyDataSet.Tables[0];
			// Closes the connection the caller passed in; the builders reopen a closed connection
			// if it is passed again.
			Conn.Close();
			return tb;
 
		}

  

		public static string ff(string procName,SqlParameter[] prams)
		{ 
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,prams,Conn);
	    
			// Appends an output parameter @ID of up to 4000 characters, so the procedure must
			// declare @ID as OUTPUT, and its value is read after execution.
			SqlParameter sqlp=new SqlParameter("@ID",SqlDbType.NVarChar,4000);
			sqlp.Direction=ParameterDirection.Output; 
			Cmd.Parameters.Add(sqlp);
	    
			Cmd.ExecuteScalar();
			// The output value is read only after execution; a DBNull value gives an empty string.
			string result=sqlp.Value.ToString();
			Conn.Close();
	     
			return result;
		}
 

		public static DataTable RunProcGetTable(string procName,SqlParameter[] prams)
		{  
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,prams,Conn);
			SqlDataAdapter Adapter=new SqlDataAdapter(); 
			DataSet MyDataSet=new DataSet();
			Adapter.SelectCommand=Cmd;
			Adapter.Fill(MyDataSet);    
			DataTable tb=MyDataSet.Tables[0];
			Conn.Close();
			return tb;
 
		}
 
		public static DataTable RunProcGetTable(string procName)
		{  
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,Conn);
			SqlDataAdapter Adapter=new SqlDataAdapter(); 
			DataSet MyDataSet=new DataSet();
			Adapter.SelectCommand=Cmd;
			Adapter.Fill(MyDataSet);    
			DataTable tb=MyDataSet.Tables[0];
			Conn.Close();
			return tb;
 
		}	
	    
		public static DataSet RunProcGetDataSet(string procName,SqlParameter[] prams)
		{
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,prams,Conn);
			DataSet Data=new DataSet();
			SqlDataAdapter Adapter=new SqlDataAdapter();
			Adapter.SelectCommand=Cmd;
			Adapter.Fill(Data);
			Conn.Close();
			return Data;
			
		}
	      
 

		public static int RunExecute(string procName)
		{
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd(procName,Conn);
			// Returns the number of rows affected by the text command, or -1 for statements that
			// report no row count.
			int i=Cmd.ExecuteNonQuery();
			Conn.Close();
			return i;
		}

		public static int RunExecute(string procName,SqlParameter[] prams)
		{ 
			
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,prams,Conn);
			int i=Cmd.ExecuteNonQuery();
			Conn.Close();
			return i;
		}

		public static string RunExecuteScalarStr(string procName)
		{ 
			
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,Conn);
			// ExecuteScalar returns null when there are no rows, and calling ToString on that
			// throws; a DBNull first cell gives an empty string.
			string i=Cmd.ExecuteScalar().ToString();
			Conn.Close();
			return i;
		}

		public static string RunExecuteScalarStr(string procName,SqlParameter[] prams)
		{   
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,prams,Conn);
			object objSCount = Cmd.ExecuteScalar();
			// With no rows, the null result is replaced by the fixed text 不存在的分类, so callers get a
			// string instead of an exception.
			if (objSCount==null)
				objSCount="不存在的分类";
			string i=objSCount.ToString();
			Conn.Close();
			return i;
		}

		public static int RunExecuteScalar(string procName)
		{ 
			
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd(procName,Conn);
			// Convert.ToInt32 turns a null scalar (no rows) into 0, but a DBNull first cell throws
			// InvalidCastException.
			int i=Convert.ToInt32(Cmd.ExecuteScalar());
			Conn.Close();
			return i;
		}
		public static int RunExecuteScalar1(string procName,SqlParameter[] prams)
		{ 
			
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,prams,Conn);
			int i=Convert.ToInt32(Cmd.ExecuteScalar());
			Conn.Close();
			return i;
		}








		//以上这个方法与下面方法一样，但是它需要传一个用来存储返回内容变量的参数，
		//在使用此方法时一定要注意参数的定义。
		public static int RunExecuteScalar(string procName,SqlParameter[] prams)
		{ 
 
			SqlConnection Conn=	ReturnConn();
			SqlCommand Cmd=CreatCmd_SP(procName,prams,Conn);
			int i=Convert.ToInt32(Cmd.ExecuteScalar());
			// Discards the scalar and returns prams[0].Value instead, so the first parameter must
			// be an output or input-output parameter the procedure fills. For example, if the
			// procedure leaves 42 in prams[0], 42 is returned whatever the result's first column
			// holds. An empty or non-numeric value makes int.Parse throw.
			i=int.Parse(prams[0].Value.ToString());//operateid
			Conn.Close();
			return i;
		}




 
	
	}
}
