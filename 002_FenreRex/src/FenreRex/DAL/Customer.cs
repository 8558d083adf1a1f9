/*
 * Customer holds one customer record in its fields and moves it to and from the database through
 * stored procedures run by SqlHelper, with the connection string from SqlHelper.GetConnStr. Add
 * and Update send the current property values plus the qq and msn fields, and Add writes the new
 * key back into Id. GetModel goes the other way: it reads the row whose key is already in Id and
 * overwrites the properties. Delete, both GetList overloads, GetAreaList and isExistName use no
 * instance state and take their inputs as arguments.
 */
using System.Data;
using System.Data.SqlClient;
using Ellanor.Functions;

namespace FenreRex.DAL
{
	/// <summary>
	/// 客户。
	/// </summary>
	class Customer
	{
		/// <summary>
		/// _id is the database key; set it through the constructor or Id before GetModel or Update,
		/// while Add fills it from the procedure's output.
		/// </summary>
		private int _id;
		private string _intno;
		private int _Customersid;
		private string _companyname;
		private string _tel;
		private string _fax;
		private string _mobile;
		private string _linkman;
		private string _email;
		private string _addr;
		private string _bankname;
		private string _bankaccount;
		private string _taxno;
		private string _weburl;
		private string _nation;
		private string _moneytype;
		private string _remark;
        /// <summary>
        /// qq and msn are plain public fields; Add and Update bind them when the parameter arrays
        /// are built, and GetModel sets them along with the rest of the row.
        /// </summary>
        public string qq;
        public string msn;

		#region Model
		public Customer()
		{}

		public Customer(int id)
		{
			_id=id;
		}

		public int Id
		{
			set{ _id=value;}
			get{return _id;}
		}

		public string intno
		{
			set{ _intno=value;}
			get{return _intno;}
		}
		public int CustomerSid
		{
			set{ _Customersid=value;}
			get{return _Customersid;}
		}
		public string CompanyName
		{
			set{ _companyname=value;}
			get{return _companyname;}
		}
		public string tel
		{
			set{ _tel=value;}
			get{return _tel;}
		}
		public string fax
		{
			set{ _fax=value;}
			get{return _fax;}
		}
		public string mobile
		{
			set{ _mobile=value;}
			get{return _mobile;}
		}
		public string linkman
		{
			set{ _linkman=value;}
			get{return _linkman;}
		}
		public string email
		{
			set{ _email=value;}
			get{return _email;}
		}
		public string addr
		{
			set{ _addr=value;}
			get{return _addr;}
		}
		public string bankname
		{
			set{ _bankname=value;}
			get{return _bankname;}
		}
		public string bankAccount
		{
			set{ _bankaccount=value;}
			get{return _bankaccount;}
		}
		public string taxNo
		{
			set{ _taxno=value;}
			get{return _taxno;}
		}
		public string webUrl
		{
			set{ _weburl=value;}
			get{return _weburl;}
		}
		public string nation
		{
			set{ _nation=value;}
			get{return _nation;}
		}
		public string moneyType
		{
			set{ _moneytype=value;}
			get{return _moneytype;}
		}
		public string remark
		{
			set{ _remark=value;}
			get{return _remark;}
		}
		#endregion Model


			#region 方法
		/// <summary>
		/// 增加一条数据
		/// </summary>
		public bool Add()
		{

			// The indexed assignments below depend on this order, so adding or reordering entries
			// means renumbering them; the last two take their values straight from qq and msn here
			// and get no indexed assignment.
			SqlParameter[] parameters = {
					new SqlParameter("@Id", SqlDbType.Int,4),
					new SqlParameter("@intno", SqlDbType.NVarChar,20),
					new SqlParameter("@CustomerSid", SqlDbType.Int,4),
					new SqlParameter("@CompanyName", SqlDbType.NVarChar,100),
					new SqlParameter("@tel", SqlDbType.NVarChar,50),
					new SqlParameter("@fax", SqlDbType.NVarChar,50),
					new SqlParameter("@mobile", SqlDbType.NVarChar,50),
					new SqlParameter("@linkman", SqlDbType.NVarChar,50),
					new SqlParameter("@email", SqlDbType.NVarChar,50),
					new SqlParameter("@addr", SqlDbType.NVarChar,50),
					new SqlParameter("@bankname", SqlDbType.NVarChar,50),
					new SqlParameter("@bankAccount", SqlDbType.NVarChar,50),
					new SqlParameter("@taxNo", SqlDbType.NVarChar,50),
					new SqlParameter("@webUrl", SqlDbType.NVarChar,100),
					new SqlParameter("@nation", SqlDbType.NVarChar,200),
					new SqlParameter("@moneyType", SqlDbType.NVarChar,10),
					new SqlParameter("@remark", SqlDbType.NText),
                    new SqlParameter("@qq",qq),
                    new SqlParameter("@msn",msn)};
			// @Id is output only; nothing is sent in it, and the procedure reports the new key
			// through it.
			parameters[0].Direction = ParameterDirection.Output;

			parameters[1].Value = intno;
			parameters[2].Value = CustomerSid;
			parameters[3].Value = CompanyName;
			parameters[4].Value = tel;
			parameters[5].Value = fax;
			parameters[6].Value = mobile;
			parameters[7].Value = linkman;
			parameters[8].Value = email;
			parameters[9].Value = addr;
			parameters[10].Value = bankname;	
			parameters[11].Value = bankAccount;
			parameters[12].Value = taxNo;
			parameters[13].Value = webUrl;
			parameters[14].Value = nation;
			parameters[15].Value = moneyType;
			parameters[16].Value = remark;

			SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Customers_ADD", parameters);
			// The output is unboxed to int and kept in _id, so the object now refers to the
			// inserted row; a key of 17 returns true, and 0 or less returns false.
			_id=(int)parameters[0].Value;
            return _id > 0 ? true : false;
		}
		/// <summary>
		/// 更新一条数据
		/// </summary>
		public void Update()
		{
			// Same layout as Add, but @Id is an input here and carries the key of the row to
			// change; nothing is returned, so whether a row matched is not reported.
			SqlParameter[] parameters = {
					new SqlParameter("@Id", SqlDbType.Int,4),
					new SqlParameter("@intno", SqlDbType.NVarChar,20),
					new SqlParameter("@CustomerSid", SqlDbType.Int,4),
					new SqlParameter("@CompanyName", SqlDbType.NVarChar,100),
					new SqlParameter("@tel", SqlDbType.NVarChar,50),
					new SqlParameter("@fax", SqlDbType.NVarChar,50),
					new SqlParameter("@mobile", SqlDbType.NVarChar,50),
					new SqlParameter("@linkman", SqlDbType.NVarChar,50),
					new SqlParameter("@email", SqlDbType.NVarChar,50),
					new SqlParameter("@addr", SqlDbType.NVarChar,50),
					new SqlParameter("@bankname", SqlDbType.NVarChar,50),
					new SqlParameter("@bankAccount", SqlDbType.NVarChar,50),
					new SqlParameter("@taxNo", SqlDbType.NVarChar,50),
					new SqlParameter("@webUrl", SqlDbType.NVarChar,100),
					new SqlParameter("@nation", SqlDbType.NVarChar,200),
					new SqlParameter("@moneyType", SqlDbType.NVarChar,10),
					new SqlParameter("@remark", SqlDbType.NText),
                 new SqlParameter("@qq",qq),
                    new SqlParameter("@msn",msn)};
			parameters[0].Value = Id;
			parameters[1].Value = intno;
			parameters[2].Value = CustomerSid;
			parameters[3].Value = CompanyName;
			parameters[4].Value = tel;
			parameters[5].Value = fax;
			parameters[6].Value = mobile;
			parameters[7].Value = linkman;
			parameters[8].Value = email;
			parameters[9].Value = addr;
			parameters[10].Value = bankname;
			parameters[11].Value = bankAccount;
			parameters[12].Value = taxNo;
			parameters[13].Value = webUrl;
			parameters[14].Value = nation;
			parameters[15].Value = moneyType;
			parameters[16].Value = remark;
			SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Customers_Update",parameters);
 
		}

		/// <summary>
		/// 删除一条数据
		/// </summary>
        public static void Delete(int Id)
		{
			// Static because only the key is needed, so no instance has to be loaded first.
			SqlParameter[] parameters = {
					new SqlParameter("@Id", SqlDbType.Int,4)			};
			parameters[0].Value = Id;

			SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Customers_Delete",parameters);
		}
		/// <summary>
		/// 得到一个对象实体
		/// </summary>
		public void GetModel()
		{
			SqlParameter[] parameters = {
					new SqlParameter("@Id", SqlDbType.Int,4)			};
			// The lookup uses whatever _id holds at call time, so set Id or use the Customer(int)
			// constructor first.
			parameters[0].Value = _id;
			DataSet ds=SqlHelper.FillDataSet(SqlHelper.GetConnStr(), "Customers_GetModel", parameters);
			DataRow dr;
			// When the procedure returns no row, the object keeps its previous values.
			if(ds.Tables[0].Rows.Count>0)
			{
                dr = ds.Tables[0].Rows[0];
				// A NULL column turns into empty text through ToString, so the int columns are
				// parsed only when they hold something, while the string columns just take the
				// empty text.
				if(dr["Id"].ToString()!="")
				{
					Id=int.Parse(dr["Id"].ToString());
				}
				intno=dr["intno"].ToString();
				if(dr["CustomerSid"].ToString()!="")
				{
					CustomerSid=int.Parse( dr["CustomerSid"].ToString());
				}
			
				CompanyName=dr["CompanyName"].ToString();
				tel=dr["tel"].ToString();
				fax=dr["fax"].ToString();
				mobile=dr["mobile"].ToString();
				linkman=dr["linkman"].ToString();
				email=dr["email"].ToString();
				addr=dr["addr"].ToString();
				bankname=dr["bankname"].ToString();
				bankAccount=dr["bankAccount"].ToString();
				taxNo=dr["taxNo"].ToString();
				webUrl=dr["webUrl"].ToString();
				nation=dr["nation"].ToString();
				moneyType=dr["moneyType"].ToString();
				remark=dr["remark"].ToString();
                qq = dr["qq"].ToString();
                msn = dr["msn"].ToString();
			}
		}
		/// <summary>
		/// 返回列表
		/// </summary>
		public DataTable GetList()
		{
			// Sends no filter and uses no instance state; it shares its procedure name with the
			// paged overload below, which sends more parameters.
			return SqlHelper.FillTable(SqlHelper.GetConnStr(), "Customers_GetList");
		}
        /// <summary>
        /// 获取分页列表
        /// </summary>
        /// <param name="page">请求页的页码</param>
        /// <param name="pagesize">分页大小</param>
        /// <param name="filter">业务过滤条件，不包含where关键字</param>
        /// <param name="sort">生成排序条件，如：“order by id desc”，不包括键word</param>
        /// <returns></returns>
        public static Paging GetList(int page, int pagesize, string filter, string sort)
        {
            // @itemCount is an output; its returned value becomes the third argument to Paging
            // once the rows have been read.
            SqlParameter param = new SqlParameter("@itemCount", SqlDbType.Int);
            param.Direction = ParameterDirection.Output;

            SqlParameter[] parms = {
								   SqlHelper.CmdCreateParam("@page",page,SqlDbType.Int),
								   SqlHelper.CmdCreateParam("@pagesize",pagesize,SqlDbType.Int),
								   SqlHelper.CmdCreateParam("@filter",filter,SqlDbType.NVarChar,1000),
								   SqlHelper.CmdCreateParam("@sort",sort,SqlDbType.NVarChar,500),
								   param,new SqlParameter("@colums",SqlDbType.NVarChar,500),
                                   new SqlParameter("@tableName", SqlDbType.VarChar, 50),
                                    new SqlParameter("@keyColum", SqlDbType.VarChar, 50)
							   };
            //命令
            SqlCommand myCommand = SqlHelper.CreateCommand(SqlHelper.GetConnStr(), "Customers_GetList");
            myCommand.Parameters.AddRange(parms);
            //执行SQL
            DataTable dt = new DataTable();
            SqlDataAdapter da = new SqlDataAdapter(myCommand);
            // The connection is opened by hand, so Fill leaves it open and the Close below is what
            // releases it.
            myCommand.Connection.Open();
            da.Fill(dt);
            // Output values are readable only after the results are fully consumed, which Fill has
            // done by now; param.Value is then unboxed to int for Paging.
            myCommand.Connection.Close();
            //实例化返回的分页对象
            Paging ps = new Paging(page, pagesize, (int)param.Value, dt);
            return ps;
        }
        /// <summary>
        /// 返回地区树型列表
        /// </summary>
        public static DataTable GetAreaList()
        {
            // Static with no parameters; the table is returned exactly as the procedure produces
            // it.
            return SqlHelper.FillTable(SqlHelper.GetConnStr(), "Customers_GetAreaList");
        }
        /// <summary>
        /// 检测公司是否已经存在
        /// </summary>
        /// <param name="companyId">公司编号</param>
        /// <param name="companyName">公司名称</param>
        public static bool isExistName(int companyId,string companyName)
        {
            bool isExist;
            SqlParameter[] parameters = {
					new SqlParameter("@companyName",companyName),
					new SqlParameter("@IsExist",SqlDbType.Bit),
                    new SqlParameter("@companyId",companyId)};
            // @IsExist is a bit output, unboxed to bool after the call; companyName and companyId
            // are sent as inputs.
            parameters[1].Direction = ParameterDirection.Output;

            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Customers_CheckCompanyName", parameters);
            isExist = (bool)parameters[1].Value;
            return isExist;
        }
		#endregion
	}
}
