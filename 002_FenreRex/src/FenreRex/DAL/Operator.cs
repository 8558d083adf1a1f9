/*
 * Holds one operator account and moves it to and from the database through stored procedures
 * called via SqlHelper, with each property bound to a parameter of the same name. Passwords are
 * held only in encoded form: the Pwd setter trims, lower-cases and encrypts, so CheckPwd and login
 * both compare encoded strings. The permission string RoseType is a comma-separated list, and
 * AddPriority, RemovePriority and CheckPopedom each wrap it in commas before searching it. A
 * successful login publishes the operator in the static CurrentOperatorId, CurrentOperatorName and
 * current fields, which every caller in the process shares.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Ellanor.Functions;

namespace FenreRex.DAL
{
    /// <summary>
    /// Operator 的摘要说明
    /// </summary>
    public class Operator
    {
        /// <summary>
        /// Set only by a successful login; a failed login leaves the previous value in place.
        /// </summary>
        public static int CurrentOperatorId;
        public static string CurrentOperatorName;       //当前操作员
        public static Operator current;     //当前登录的管理员的对象的引用
        private int _id;
        private string _opno;
        private string _opname;
        private string _pwd;
        private string _roseType;
        private string _opnameen;

        /// <summary>
        /// Set by login to a message for success, wrong password or unknown account.
        /// </summary>
        private string info;
        //防止出现“菜单权限”中权限配置与实际情况不一致的问题。
        private readonly string PopedomCollections = ",操作员,厂家资料,客户资料,企业信息,样品管理,报价管理,布产管理,发布到光盘,发布到网站,导出Excel,初始化数据库,";
        public Operator()
        {
        }
        public Operator(int id)
        {
            this._id = id;
        }

        /// <summary>
        /// The plain password goes through the Pwd setter, so the object holds its encoded form,
        /// ready for login to compare.
        /// </summary>
        public Operator(string opNO, string pwd)
        {
            this.OpNo = opNO;
            this.Pwd = pwd;
        }
        /// <summary>
        /// RoseType is stored as given, while the password is encoded by the Pwd setter.
        /// </summary>
        public Operator(string opNO, string opName, string pwd, string roseType, string opNameEn)
        {
            this.OpNo = opNO;
            this.OpName = opName;
            this.Pwd = pwd;
            this._roseType = roseType;
            this.OpNameEn = opNameEn;

        }
        /// <summary>
        /// 主键
        /// </summary>
        public int id
        {
            get { return _id; }
            set { _id = value; }
        }

        /// <summary>
        /// 帐号
        /// </summary>
        public string OpNo
        {
            get { return _opno; }
            set { _opno = value; }
        }
        /// <summary>
        /// 名称
        /// </summary>
        public string OpName
        {
            get { return _opname; }
            set { _opname = value; }
        }

        /// <summary>
        /// 密码
        /// </summary>
        public string Pwd
        {
            get { return _pwd; }
            // Encodes on assignment, so reading Pwd returns the encoded value, never the plain
            // text; for example " Abc " is stored as Encrypt("abc").
            set { _pwd = Security.Encrypt(value.Trim().ToLower()); }
        }
        /// <summary>
        /// 权限，格式为“权限项1,权限项2,权限项3,……”
        /// </summary>
        public string RoseType
        {
            get { return _roseType; }
            set { _roseType = value; }
        }

        public string OpNameEn
        {
            get { return _opnameen; }
            set { _opnameen = value; }
        }

        /// <summary>
        /// 添加一个新的管理员
        /// </summary>
        public bool Add()
        {
            SqlParameter[] parms = new SqlParameter[]{
				new SqlParameter("@id", SqlDbType.Int,4),
				new SqlParameter("@OpNo", SqlDbType.NVarChar,50),
				new SqlParameter("@OpName", SqlDbType.NVarChar,10),
				new SqlParameter("@Pwd", SqlDbType.NVarChar,200),
				new SqlParameter("@RoseType", SqlDbType.NVarChar,2000),
				new SqlParameter("@OpNameEn", SqlDbType.NVarChar,50)};
            // @id is output-only: the procedure fills it with the new row's key, which is read
            // back after the call.
            parms[0].Direction = ParameterDirection.Output;
            parms[1].Value = this.OpNo;
            parms[2].Value = this.OpName;
            parms[3].Value = this.Pwd;
            parms[4].Value = this.RoseType;
            parms[5].Value = this.OpNameEn;

            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Operator_ADD", parms);
            // Keeps the new key so later Update and GetModel calls address this row; only a
            // positive key counts as success.
            this._id = (int)parms[0].Value;
            return (this._id > 0) ? true : false;
        }

        /// <summary>
        /// 更新一个管理员信息
        /// </summary>
        public void Update()
        {
            SqlParameter[] parms = new SqlParameter[]{
				new SqlParameter("@id", SqlDbType.Int,4),
				new SqlParameter("@OpNo", SqlDbType.NVarChar,50),
				new SqlParameter("@OpName", SqlDbType.NVarChar,10),
				new SqlParameter("@Pwd", SqlDbType.NVarChar,200),
				new SqlParameter("@RoseType", SqlDbType.NVarChar,2000),
				new SqlParameter("@OpNameEn", SqlDbType.NVarChar,50)};
            // The row is chosen by id, so id must already be set by Add, GetModel or login; every
            // other column is overwritten from the properties.
            parms[0].Value = this.id;
            parms[1].Value = this.OpNo;
            parms[2].Value = this.OpName;
            // Pwd already holds the encoded value, so it is written back as is, without being
            // encoded again.
            parms[3].Value = this.Pwd;
            parms[4].Value = this.RoseType;
            parms[5].Value = this.OpNameEn;

            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Operator_Update", parms);

        }

        /// <summary>
        /// 删除一个管理员帐号
        /// </summary>
        public static void Delete(int id)
        {
            SqlParameter[] parms = new SqlParameter[]{
					new SqlParameter("@id", SqlDbType.Int,4)		};
            parms[0].Value = id;

            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Operator_Delete", parms);
        }

        /// <summary>
        /// 从数据库中填充此对象的信息。
        /// 1.使用本对象的主键进行查询！所以请确保主键有效。
        /// 2.假如没有此主键，将不会得到任何内容。
        /// </summary>
        public void GetModel()
        {
            SqlParameter[] parms = new SqlParameter[]{
					new SqlParameter("@id", SqlDbType.Int,4)			};
            // Uses the current id; if no row matches, every field keeps its previous value.
            parms[0].Value = this._id;


            DataSet ds = SqlHelper.FillDataSet(SqlHelper.GetConnStr(), "Operator_GetModel", parms);
            if (ds.Tables[0].Rows.Count > 0)
            {
                DataRow dr = ds.Tables[0].Rows[0];
                // An empty id column leaves id unchanged instead of failing in int.Parse.
                if (dr["id"].ToString() != "")
                {
                    this.id = int.Parse(dr["id"].ToString());
                }
                this._opno = dr["OpNo"].ToString();
                this._opname = dr["OpName"].ToString();
                // Written to the field directly, bypassing the Pwd setter, because the stored
                // value is already encoded; going through Pwd would encode it a second time and
                // CheckPwd would then never match.
                this._pwd = dr["Pwd"].ToString();
                this._roseType = dr["RoseType"].ToString();
                this._opnameen = dr["OpNameEn"].ToString();
            }
        }

        /// <summary>
        /// 获得数据列表
        /// </summary>
        public static DataTable GetList()
        {
            return SqlHelper.FillTable(SqlHelper.GetConnStr(), "Operator_GetList");
        }

        /// <summary>
        /// 权限数组
        /// </summary>
        public string[] Prioritys
        {
            // Splitting an empty RoseType yields one empty string, not an empty array.
            get { return this._roseType.Split(','); }
            // Joining with commas turns the array back into the stored list format.
            set { this._roseType = string.Join(",", value); }
        }

        /// <summary>
        /// 添加一个权限项
        /// </summary>
        /// <param name="strName">权限项的名称</param>
        public void AddPriority(string strName)
        {
            // Wrapping in commas matches whole items only: with RoseType "AB,C", adding "A" looks
            // for ",A," in ",AB,C,", finds nothing and appends, giving "AB,C,A".
            string AllPriority = "," + this._roseType + ",";
            if (AllPriority.IndexOf("," + strName + ",") != -1) return;
            // A blank list takes the name alone, so the result has no leading comma.
            if (this._roseType.Trim() == "") this._roseType = strName;
            else this._roseType = this._roseType + "," + strName;
        }

        /// <summary>
        /// 移除一个权限
        /// </summary>
        /// <param name="strName"></param>
        public void RemovePriority(string strName)
        {
            string AllPriority = "," + this._roseType + ",";
            if (AllPriority.IndexOf("," + strName + ",") == -1) return;//如果不存在此权限的话，立即返回
            // Example: ",A,B,C," minus B becomes ",A,C,", and stripping the outer commas gives
            // "A,C". Removing the only item turns ",A," into ",", and stripping the leading comma
            // leaves an empty list.
            AllPriority = AllPriority.Replace("," + strName + ",", ",");
            if (AllPriority.StartsWith(",")) AllPriority = AllPriority.Remove(0, 1);
            if (AllPriority.EndsWith(",")) AllPriority = AllPriority.Remove(AllPriority.Length - 1, 1);
            this._roseType = AllPriority;
        }

        /// <summary>
        /// 判断指定的密码是否是本对象的密码。自动完成编码转换。
        /// </summary>
        /// <param name="inputPwd"></param>
        /// <returns></returns>
        public bool CheckPwd(string inputPwd)
        {
            // Encodes the input the same way as the Pwd setter and compares the encoded forms, so
            // letter case and surrounding spaces in the input make no difference.
            if (this._pwd == Security.Encrypt(inputPwd.Trim().ToLower())) return true;
            else return false;
        }
        /// <summary>
        /// 判断指定自己帐号是否已经存在
        /// </summary>
        /// <param name="id"></param>
        public static bool isExistAccount(string Account, int id)
        {
            SqlParameter[] parms = new SqlParameter[]{
					new SqlParameter("@Account", Account),
					new SqlParameter("@IsExist", SqlDbType.Bit),
					new SqlParameter("@id", id)						};
            // Only @IsExist is an output; after the call its bit value is cast directly to bool.
            parms[1].Direction = ParameterDirection.Output;
            SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Operator_CheckAccountName", parms);

            return (bool)parms[1].Value;
        }

        /// <summary>
        /// 根据指定的登陆帐号与登陆密码返回是否登陆成功。
        /// 登陆成功的话，用户信息读入DataTable,如果不成功的
        /// id将设置为0.主要供登陆界面调用
        /// 会把全程变量CurrentOperatorName设置为当时登陆的操作员
        /// 会把current 设置为当前登录的管理员的对象的引用
        /// 退出的时候需要设置CurrentOperatorName 为""current 为null.防止下次某权限判断出错
        /// </summary>
        public bool login()
        {
            // Looks the account up by OpNo alone; the password is compared here, not in SQL.
            SqlParameter[] parms = new SqlParameter[]{
					new SqlParameter("@Account", this._opno)						};
            DataTable dt = SqlHelper.FillTable(SqlHelper.GetConnStr(), "Operator_getAccountInfo", parms);
            if (dt.Rows.Count > 0)
            {
                DataRow dr = dt.Rows[0];
                // this.Pwd already holds the encoded input set by the (opNO, pwd) constructor, so
                // it is compared with the stored encoded password.
                if (this.Pwd == dr["Pwd"].ToString())
                {
                    if (dr["id"].ToString() != "")
                    {
                        this.id = int.Parse(dr["id"].ToString());
                    }
                    this._opno = dr["OpNo"].ToString();
                    this._opname = dr["OpName"].ToString();
                    // Pwd is not copied because it already equals the stored value.
                    this._roseType = dr["RoseType"].ToString();
                    this._opnameen = dr["OpNameEn"].ToString();

                    // These statics are shared by all callers; they are only overwritten by the
                    // next successful login.
                    CurrentOperatorId = this.id;
                    CurrentOperatorName = this.OpName;
                    current = this; info = "登陆成功";
                    return true;
                }
                else
                { info = "密码错误"; return false; }
            }
            else
            { info = "帐号不存在"; return false; }
        }
        public bool CheckPopedom(string Popedom)
        {
            // The name must appear in the fixed PopedomCollections list; an unknown name shows a
            // message box and returns false before the operator's own list is consulted.
            if (PopedomCollections.IndexOf("," + Popedom + ",") == -1)
                { System.Windows.Forms.MessageBox.Show("错误的权限字符串:\t" + Popedom); return false; }
            // Same comma wrapping as AddPriority, so a name is not matched by a longer item that
            // merely contains it.
            string tmp = "," + _roseType + ",";
            if (tmp.IndexOf("," + Popedom + ",") == -1)
                return false;
            else
                return true;
        }
    }
}
