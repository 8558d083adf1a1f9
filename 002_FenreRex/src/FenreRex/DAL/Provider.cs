/*
 * Holds one provider record in memory and moves it to and from the database through stored
 * procedures called via SqlHelper. Add sends the instance's values and reads the generated key
 * back into Id. Update writes the instance back by that key. GetModel needs the key set first and
 * then refills the properties from the first returned row. The static members work by key or
 * return tables: delete, plain and area lists, a duplicate-name check through an output bit, and a
 * paged list that also returns a total count from an output parameter.
 */
using System.Data;
using System.Data.SqlClient;
using Ellanor.Functions;
namespace FenreRex.DAL
{
	/// <summary>
	/// 数据访问类:Provider
	/// </summary>
	public class Provider
	{
		/// <summary>
		/// Messaging contacts are kept as public fields rather than properties. Add and Update pass
		/// them by value when the parameter array is built, and GetModel overwrites them from the
		/// qq and msn columns.
		/// </summary>
		public string qq;
		public string msn;
		public Provider()
		{}
		/// <summary>
		/// Sets only the key, so that GetModel can load the rest of the record or Update can run
		/// after the other properties are filled.
		/// </summary>
		public Provider(int id)
		{
			_id = id;
		}
        /// <summary>
        /// Fills every field except Id, which stays 0 until Add reads back the generated key; sid
        /// is stored as ProviderSid.
        /// </summary>
        public Provider(string intNo, int sid, string companyName, string tel, string fax, string mobile, string linkman, string email, string address, string bankname, string bankAccount, string taxNo, string webUrl, string nation, string moneyType, string remark, string qq, string msn)
        {
            _intno = intNo;
            _providersid = sid;
            _companyname = companyName;
            _tel = tel;
            _fax = fax;
            _mobile = mobile;
            _linkman = linkman;
            _email = email;
            _addr = address;
            _bankname = bankname;
            _bankaccount = bankAccount;
            _taxno = taxNo;
            _weburl = webUrl;
            _nation = nation;
            _moneytype = moneyType;
            _remark = remark;
            this.qq = qq;
            this.msn = msn;

        }
		#region Model

        /// <summary>
        /// Record key; it is 0 until Add, GetModel or the Provider(int) constructor sets it, and it
        /// is the lookup key that GetModel sends.
        /// </summary>
        private int _id;
        private string _intno;
        private int _providersid;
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
        public int Id
        {
            set { _id = value; }
            get { return _id; }
        }
        public string intno
        {
            set { _intno = value; }
            get { return _intno; }
        }
        public int ProviderSid
        {
            set { _providersid = value; }
            get { return _providersid; }
        }
        public string CompanyName
        {
            set { _companyname = value; }
            get { return _companyname; }
        }
        public string tel
        {
            set { _tel = value; }
            get { return _tel; }
        }
        public string fax
        {
            set { _fax = value; }
            get { return _fax; }
        }
        public string mobile
        {
            set { _mobile = value; }
            get { return _mobile; }
        }
        public string linkman
        {
            set { _linkman = value; }
            get { return _linkman; }
        }
        public string email
        {
            set { _email = value; }
            get { return _email; }
        }
        public string addr
        {
            set { _addr = value; }
            get { return _addr; }
        }
        public string bankname
        {
            set { _bankname = value; }
            get { return _bankname; }
        }
        public string bankAccount
        {
            set { _bankaccount = value; }
            get { return _bankaccount; }
        }
        public string taxNo
        {
            set { _taxno = value; }
            get { return _taxno; }
        }
        public string webUrl
        {
            set { _weburl = value; }
            get { return _weburl; }
        }
        public string nation
        {
            set { _nation = value; }
            get { return _nation; }
        }
        public string moneyType
        {
            set { _moneytype = value; }
            get { return _moneytype; }
        }
        public string remark
        {
            set { _remark = value; }
            get { return _remark; }
        }
		#endregion Model

		#region  BasicMethod
       
		/// <summary>
		/// 增加一条数据
		/// </summary>
		public bool Add()
		{
			// The array order is what the index assignments below rely on. Indexes 1 to 16 map to
			// the properties, and qq and msn come last already holding their values, so inserting
			// a parameter anywhere but the end shifts every later index.
			SqlParameter[] parameters = {
					new SqlParameter("@Id", SqlDbType.Int,4),
					new SqlParameter("@intno", SqlDbType.NVarChar,20),
					new SqlParameter("@ProviderSid", SqlDbType.Int,4),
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
                    new SqlParameter("@msn",msn)
                                        };
			// Id is not sent here; Provider_ADD returns the new key through this output parameter.
			parameters[0].Direction = ParameterDirection.Output;
			parameters[1].Value = intno;
			parameters[2].Value = ProviderSid;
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

            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(),"Provider_ADD", parameters);
            // Copies the generated key into the instance, so after Add the same object can be
            // passed to Update or GetModel. For example, an output of 42 sets Id to 42 and Add
            // returns true, while a key of 0 or less makes Add return false.
            _id = (int)parameters[0].Value;
			return _id>0;
		}
		/// <summary>
		/// 更新一条数据
		/// </summary>
		public void Update()
		{
            SqlParameter[] parameters = {
					new SqlParameter("@Id", SqlDbType.Int,4),
					new SqlParameter("@intno", SqlDbType.NVarChar,20),
					new SqlParameter("@ProviderSid", SqlDbType.Int,4),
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
                    new SqlParameter("@msn",msn)
					};
			// Unlike in Add, Id is an input here and selects the row to change, so it must already
			// hold a key from Add, GetModel or the Provider(int) constructor.
			parameters[0].Value = Id;
			parameters[1].Value = intno;
			parameters[2].Value = ProviderSid;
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

            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Provider_Update", parameters);
		}

		/// <summary>
		/// 删除一条数据
		/// </summary>
		public static void Delete(int Id)
		{
			
			// Static, so no instance is needed; only the key is passed to Provider_Delete.
			SqlParameter[] parameters = {
					new SqlParameter("@Id", SqlDbType.Int,4)			};
			parameters[0].Value = Id;

            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Provider_Delete", parameters);

		}


		/// <summary>
		/// 得到一个对象实体
		/// </summary>
		public void GetModel()
		{
			// Looks up by the private _id, so the key must be set before the call, for example
			// through the Provider(int id) constructor.
			SqlParameter[] parameters = {
					new SqlParameter("@Id", SqlDbType.Int,4)			};
			parameters[0].Value = _id;

            DataSet ds = SqlHelper.FillDataSet(SqlHelper.GetConnStr(),"Provider_GetModel", parameters);
			// When no row matches, every property keeps its current value and the caller gets no
			// signal of the miss.
			if(ds.Tables[0].Rows.Count>0)
			{
                DataRow dr = ds.Tables[0].Rows[0];
			
                // A NULL column reads as DBNull, whose ToString() is an empty string, so the parse
                // runs only when a value is present; otherwise Id keeps its previous value. The
                // string properties below receive "" for NULL.
                if (dr["Id"] .ToString()!= "")
                {
                    Id = int.Parse(dr["Id"].ToString());
                }
                intno = dr["intno"].ToString();
                if (dr["ProviderSid"].ToString() != "")
                {
                    ProviderSid = int.Parse(dr["ProviderSid"].ToString());
                }
                CompanyName = dr["CompanyName"].ToString();
                tel = dr["tel"].ToString();
                fax = dr["fax"].ToString();
                mobile = dr["mobile"].ToString();
                linkman = dr["linkman"].ToString();
                email = dr["email"].ToString();
                addr = dr["addr"].ToString();
                bankname = dr["bankname"].ToString();
                bankAccount = dr["bankAccount"].ToString();
                taxNo = dr["taxNo"].ToString();
                webUrl = dr["webUrl"].ToString();
                nation = dr["nation"].ToString();
                moneyType = dr["moneyType"].ToString();
                remark = dr["remark"].ToString();
                qq = dr["qq"].ToString();
                msn = dr["msn"].ToString();
			}
		}
        /// <summary>
        /// 得到数据列表
        /// </summary>
        public static DataTable GetList( )
        {
            // This parameterless overload calls the same Provider_GetList procedure name as the
            // paged overload below, but with no arguments, and returns the result as a single
            // table.
            return SqlHelper.FillTable(SqlHelper.GetConnStr(), "Provider_GetList");
        }
        /// <summary>
        /// 得到地区数据列表
        /// </summary>
        public static DataTable GetAreaList()
        {
            return SqlHelper.FillTable(SqlHelper.GetConnStr(), "Provider_GetAreaList");
        }
        /// <summary>
        /// 检查企业名称是否已存在
        /// </summary>
        /// <param name="companyName">企业名称</param>
        /// <param name="companyId">当前企业父级ID</param>
        /// <returns></returns>
        public static bool isExistName(int companyId,string companyName) 
        {
            SqlParameter[] parameters = {
                    new SqlParameter("@companyName",companyName),
                    new SqlParameter("@IsExist",SqlDbType.Bit),
                    new SqlParameter("@companyId",companyId)
            };
            parameters[1].Direction = ParameterDirection.Output;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(),"Provider_CheckCompanyName", parameters);
            // Unboxes the bit output after the procedure has run; the method returns whatever the
            // procedure wrote to @IsExist.
            return (bool)parameters[1].Value;
        }
        /// <summary>
        /// 得到产品自定义分页列表
        /// </summary>
        public static Paging GetList(int page,int pagesize,string filter,string sort)
        {
            // Kept in its own variable so that its output value, the item count returned by the
            // procedure, can still be read after Fill.
            SqlParameter pm = new SqlParameter("@itemCount", SqlDbType.Int);
            pm.Direction = ParameterDirection.Output;
            SqlParameter[] parameters = {
                                            SqlHelper.CmdCreateParam("@page",page,SqlDbType.Int),
                                            SqlHelper.CmdCreateParam("@pagesize",pagesize,SqlDbType.Int),
                                            SqlHelper.CmdCreateParam("@filter",filter,SqlDbType.NVarChar,1000),
                                            SqlHelper.CmdCreateParam("@sort",sort,SqlDbType.NVarChar,500),
                                            pm,
                                            new SqlParameter("@colums",SqlDbType.NVarChar,500),
                                            new SqlParameter("@tableName",SqlDbType.VarChar,50),
                                            new SqlParameter("@keyColum",SqlDbType.VarChar,50)};

            // The command is built by hand rather than through FillTable, so the output parameter
            // object can still be read after execution.
            SqlCommand cmd = SqlHelper.CreateCommand(SqlHelper.GetConnStr(), "Provider_GetList");
            cmd.Parameters.AddRange(parameters);

            DataTable dt = new DataTable();
            SqlDataAdapter adapter = new SqlDataAdapter(cmd);
            // The connection is opened before Fill and closed after it. @itemCount is read only
            // after Close, when the command has finished and the output value has been set.
            cmd.Connection.Open();
            adapter.Fill(dt);
            cmd.Connection.Close();
            // Paging receives the requested page and size, the count from @itemCount and this
            // page's rows; for example page 2, pagesize 20 and a count of 45 pass 2, 20, 45 and
            // the table.
            Paging p = new Paging(page,pagesize,(int)pm.Value,dt);
            return p;
        }
		#endregion  BasicMethod
	}
}
