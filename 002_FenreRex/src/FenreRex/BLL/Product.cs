/*
 * Wraps the product table's stored procedures for the forms layer. Callers pass plain values or a
 * Hashtable of named fields, and each method turns them into SqlParameters and hands them to the
 * DataBase helpers. Results come back as a DataTable, an int, a string, or nothing. Paged listing
 * is the one stateful path: callers set the static pageindex, call GetSeriesListPaged, then read
 * Recount and CurrentPage, which that call overwrites. Constructing a Product reloads the static
 * PageSize from the BaseSet.ini layout file, and that value drives the page count for every
 * caller.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using FenreRex.DAL;
using FenreRex.Function;
using FenreRex.M;
using System.Data;
using System.Data.SqlClient;

namespace FenreRex.BLL
{
    class Product
    {
        DataBase DB = DataBase.getInstance();
        /// <summary>
        /// Points at FormLayout\BaseSet.ini under the executable's startup folder. As a field
        /// initializer it is ready before the constructor body reads PageSize through it.
        /// </summary>
        LayerOut lo = new LayerOut(System.Windows.Forms.Application.StartupPath + "\\FormLayout\\BaseSet.ini");
        static public int pageindex = 1;
        static public int Recount = 0;
        /// <summary>
        /// Shared text slot that callers can keep between calls; GetSeriesListPaged takes its
        /// filter as an argument and does not read this field.
        /// </summary>
        static public string Strwhere = "";
        /// <summary>
        /// Rows per page used to compute CurrentPage. It starts at 12 and is replaced, for all
        /// callers, by the ini value whenever a Product is constructed.
        /// </summary>
        static public int PageSize = 12;
        public Product()
        {
            
            // int.Parse throws FormatException if the ini value is not a whole number, so a bad
            // BaseSet.ini entry makes construction fail. A value of 0 would later make the
            // page-count division in GetSeriesListPaged throw DivideByZeroException.
            PageSize = int.Parse(lo.IniReadValue("PageSize", "value"));
        }
        /// <summary>
        /// Holds the number of pages as a string, computed by GetSeriesListPaged from Recount and
        /// PageSize; it stays empty until that method first runs.
        /// </summary>
        static public string CurrentPage = "";
        /// <summary>
        /// Extra column list for the paged query: every column plus PictureName2, which is
        /// PicturePath joined to the first entry of PictureName. When PictureName has no comma the
        /// whole name is used. Otherwise the substring length is one less than the comma's position,
        /// so the comma is left out: "a.jpg,b.jpg" gives "a.jpg". The quotes are doubled inside this
        /// C# string, so it must stay in that form wherever it is placed.
        /// </summary>
        static public string Colums = "*,PicturePath+''''+substring(PictureName,1,case when CHARINDEX('','',PictureName)<1 then Len(PictureName) when CHARINDEX('','',PictureName)>0 then CHARINDEX('','',PictureName)-1 end) as PictureName2";
        #region 查询方法
        /// <summary>
        /// 分页查询
        /// </summary>
        /// <param name="filter">like 'GF30H' null</param>
        /// <param name="sort">order by ID desc</param>
        public static Paging GetSeriesListPaged(int pagesize, string filter, string sort, string colums)
        {
            // Builds the Products_GetList command. The method opens and closes the command's own
            // connection itself rather than leaving that to the adapter.
            SqlCommand cmd = SqlAction.GetSqlCommand("Products_GetList");
            // The page number comes from the static pageindex, not from an argument, so callers
            // must set Product.pageindex before calling.
            SqlAction.CmdCreateParam(cmd, "@page", pageindex, SqlDbType.Int);
            // The row count per page sent to the procedure is the pagesize argument, while the
            // page count computed further down uses the static PageSize instead.
            SqlAction.CmdCreateParam(cmd, "@pagesize", pagesize, SqlDbType.Int);


            // filter, sort and colums are passed as text with declared lengths of 1000, 500 and
            // 2000 characters respectively.
            SqlAction.CmdCreateParam(cmd, "@filter", filter, SqlDbType.NVarChar, 1000);
            SqlAction.CmdCreateParam(cmd, "@sort", sort, SqlDbType.NVarChar, 500);
            SqlAction.CmdCreateParam(cmd, "@colums", colums, SqlDbType.NVarChar, 2000);

            // Kept in a local so its Value can be read once the procedure has run; the total row
            // count comes back through it.
            SqlParameter itemCount = SqlAction.CmdCreateParam(cmd, "@itemCount", SqlDbType.Int);

            // Neither @tableName nor @keyColum gets a Value. SqlClient does not send a parameter
            // whose Value is null, so the procedure works with whatever default it declares for
            // these two.
            cmd.Parameters.Add(new SqlParameter("@tableName", SqlDbType.VarChar, 50));
            cmd.Parameters.Add(new SqlParameter("@keyColum", SqlDbType.VarChar, 50));

            // The caller receives this Paging object with the current page's rows in its List
            // member.
            Paging paging = new Paging();
            SqlDataAdapter adapter = new SqlDataAdapter(cmd);
            // Fill leaves the connection open when it was already open, which is why the explicit
            // Close follows. Had the connection been closed, Fill would have opened and closed it
            // by itself.
            cmd.Connection.Open();
            // Rows from the procedure's first result set are loaded into paging.List.
            adapter.Fill(paging.List);
            cmd.Connection.Close();
            // Read only after Fill has consumed the procedure's results. The cast needs an int, so
            // a DBNull here would throw InvalidCastException.
            Recount = (int)itemCount.Value;//总记录数

            // Rounds the page count up. With Recount 25 and PageSize 12, 25 % 12 is 1, so
            // CurrentPage becomes 25 / 12 + 1 = 3. With Recount 24 it is exactly 2, and with
            // Recount 0 it is 0.
            int mod = 0;
            mod = Recount % PageSize;
            if (mod == 0)
            {
                Product.CurrentPage = Convert.ToString(Recount / PageSize);
            }
            else
            {
                Product.CurrentPage = Convert.ToString(Recount / PageSize + 1);
            }
            // By the time the caller gets the Paging back, Recount and CurrentPage already
            // describe this query.
            return paging;
        }
        #endregion


        /// <summary>
        /// 批量导入图片(namewindow不同)
        /// </summary>
        public static void ImportFile2(string Prd_itemNO, string PicturePath, string PictureName, string TreeNode)
        {
            // Sends one picture import to Product_Import2 as four parameters built from the string
            // arguments.
            SqlParameter[] para = new SqlParameter[4];
            SqlParameter sqlPara1 = new SqlParameter("@Prd_itemNO", Prd_itemNO);
            SqlParameter sqlPara2 = new SqlParameter("@PicturePath", PicturePath);
            SqlParameter sqlPara3 = new SqlParameter("@PictureName", PictureName);
            SqlParameter sqlPara4 = new SqlParameter("@TreeNode", TreeNode);
            para[0] = sqlPara1;
            para[1] = sqlPara2;
            para[2] = sqlPara3;
            para[3] = sqlPara4;
            // Whatever RunExecute returns is dropped, so the caller cannot tell how many rows were
            // touched.
            DataBase.RunExecute("Product_Import2", para);
        }
        /// <summary>
        /// 删除指定记录
        /// </summary>
        /// <param name="id">编号</param>
        public static int delProduct(String id)
        {
            // The id is sent as a string parameter. The int returned is whatever RunExecute
            // reports for DelProduct.
            SqlParameter[] para ={ new SqlParameter("@id",id)};
            return DataBase.RunExecute("DelProduct", para);
        }
        /// <summary>
        /// 构建产品树
        /// </summary>
        public static DataTable BindTree2()
        {
            // Takes no parameters; the tree table is whatever Product_BindTree2 selects.
            return DataBase.RunProcGetTable("Product_BindTree2");
        }

        /// <summary>
        /// 产品基础字段设置
        /// </summary>
        public static DataTable Build_Tree1(string colums)
        {
            // colums is passed through unchanged to Product_Build_Tree1.
            SqlParameter[] para ={ new SqlParameter("@colums", colums) };
            return DataBase.RunProcGetTable("Product_Build_Tree1", para);
        }

        /// <summary>
        /// 删除指定记录
        /// </summary>
        /// <param name="id">编号</param>
        public static DataTable delPic(String id)
        {
            // Same parameter shape as delProduct, but DelPic runs through RunProcGetTable, so any
            // rows the procedure selects come back as a DataTable instead of a count.
            SqlParameter[] para ={ new SqlParameter("@id", id) };
            return DataBase.RunProcGetTable("DelPic", para);
        }
        public static DataTable GetClassDef()
        {
            // Returns the rows of GetTreeTypeName; no parameters are sent.
            return DataBase.RunProcGetTable("GetTreeTypeName");
        }
        /// <summary>
        ///添加数据
        /// </summary>
        public static int Add(Hashtable ht)
        {
            // Each value is looked up by key in ht. A missing key yields null, and a null-valued
            // parameter is not sent, so the procedure falls back to its declared default or fails
            // if it has none. With a default Hashtable the lookups are case-sensitive, so the keys
            // must match the names after @ exactly.
            SqlParameter[] parameters = {
                                        new SqlParameter("@ID",SqlDbType.Int),
                                        new SqlParameter("@Prd_ItemNo",ht["Prd_ItemNo"]),
                                        new SqlParameter("@Prd_ItemNo1",ht["Prd_ItemNo1"]),
                                        new SqlParameter("@Prd_ItemNo2",ht["Prd_ItemNo2"]),
                                        new SqlParameter("@Prd_ItemNo3",ht["Prd_ItemNo3"]),
                                        new SqlParameter("@Prd_CName",ht["Prd_CName"]),
                                        new SqlParameter("@Prd_EName",ht["Prd_EName"]),
                                        new SqlParameter("@BG_CName",ht["BG_CName"]),
                                        new SqlParameter("@BG_EName",ht["BG_EName"]),
                                        new SqlParameter("@Prd_BarCode",ht["Prd_BarCode"]),
                                        new SqlParameter("@HS",ht["HS"]),
                                        new SqlParameter("@Prd_GG",ht["Prd_GG"]),
                                        new SqlParameter("@Prd_Size",ht["Prd_Size"]),
                                        new SqlParameter("@Prd_cp_l",ht["Prd_cp_l"]),
                                        new SqlParameter("@Prd_cp_w",ht["Prd_cp_w"]),
                                        new SqlParameter("@Prd_cp_h",ht["Prd_cp_h"]),
                                        new SqlParameter("@Prd_cp_nw",ht["Prd_cp_nw"]),
                                        new SqlParameter("@Prd_cp_nwunit",ht["Prd_cp_nwunit"]),
                                        new SqlParameter("@Prd_cp_nwunitE",ht["Prd_cp_nwunitE"]),
                                        new SqlParameter("@Capacity",ht["Capacity"]),
                                        new SqlParameter("@Capacity_Unit",ht["Capacity_Unit"]),
                                        new SqlParameter("@Capacity_UnitE",ht["Capacity_UnitE"]),
                                        new SqlParameter("@Prd_CUnit",ht["Prd_CUnit"]),
                                        new SqlParameter("@Prd_EUnit",ht["Prd_EUnit"]),
                                        new SqlParameter("@Prd_Type",ht["Prd_Type"]),
                                        new SqlParameter("@SetSL",ht["SetSL"]),
                                        new SqlParameter("@PublicDate",ht["PublicDate"]),
                                        new SqlParameter("@Prd_Place",ht["Prd_Place"]),
                                        new SqlParameter("@Prd_Note",ht["Prd_Note"]),
                                        new SqlParameter("@DesignType",ht["DesignType"]),
                                        new SqlParameter("@Design_Emp_Name",ht["Design_Emp_Name"]),
                                        new SqlParameter("@CField1",ht["CField1"]),
                                        new SqlParameter("@CField2",ht["CField2"]),
                                        new SqlParameter("@CField3",ht["CField3"]),
                                        new SqlParameter("@CField4",ht["CField4"]),
                                        new SqlParameter("@CField5",ht["CField5"]),
                                        new SqlParameter("@CField6",ht["CField6"]),
                                        new SqlParameter("@CField7",ht["CField7"]),
                                        new SqlParameter("@CField8",ht["CField8"]),
                                        new SqlParameter("@EField1",ht["EField1"]),
                                        new SqlParameter("@EField2",ht["EField2"]),
                                        new SqlParameter("@EField3",ht["EField3"]),
                                        new SqlParameter("@EField4",ht["EField4"]),
                                        new SqlParameter("@EField5",ht["EField5"]),
                                        new SqlParameter("@EField6",ht["EField6"]),
                                        new SqlParameter("@EField7",ht["EField7"]),
                                        new SqlParameter("@EField8",ht["EField8"]),
                                        new SqlParameter("@TreeId",ht["TreeId"]),
                                        new SqlParameter("@PackingType",ht["PackingType"]),
                                        new SqlParameter("@PackingTypeE",ht["PackingTypeE"]),
                                        new SqlParameter("@Prd_Inner",ht["Prd_Inner"]),
                                        new SqlParameter("@Prd_InnerUnit",ht["Prd_InnerUnit"]),
                                        new SqlParameter("@Prd_InnerUnitE",ht["Prd_InnerUnitE"]),
                                        new SqlParameter("@IPackingType",ht["IPackingType"]),
                                        new SqlParameter("@IPackingTypeE",ht["IPackingTypeE"]),
                                        new SqlParameter("@Prd_Middle",ht["Prd_Middle"]),
                                        new SqlParameter("@Prd_MiddleUnit",ht["Prd_MiddleUnit"]),
                                        new SqlParameter("@Prd_MiddleUnitE",ht["Prd_MiddleUnitE"]),
                                        new SqlParameter("@MPackingType",ht["MPackingType"]),
                                        new SqlParameter("@MPackingTypeE",ht["MPackingTypeE"]),
                                        new SqlParameter("@Prd_Ctn",ht["Prd_Ctn"]),
                                        new SqlParameter("@Box_l",ht["Box_l"]),
                                        new SqlParameter("@Box_w",ht["Box_w"]),
                                        new SqlParameter("@Box_h",ht["Box_h"]),
                                        new SqlParameter("@MBox_l",ht["MBox_l"]),
                                        new SqlParameter("@MBox_w",ht["MBox_w"]),
                                        new SqlParameter("@MBox_h",ht["MBox_h"]),
                                        new SqlParameter("@Prd_l",ht["Prd_l"]),
                                        new SqlParameter("@Prd_w",ht["Prd_w"]),
                                        new SqlParameter("@Prd_h",ht["Prd_h"]),
                                        new SqlParameter("@Prd_Vol",ht["Prd_Vol"]),
                                        new SqlParameter("@Prd_GW",ht["Prd_GW"]),
                                        new SqlParameter("@Prd_NW",ht["Prd_NW"]),
                                        new SqlParameter("@Cost",ht["Cost"]),
                                        new SqlParameter("@Cost_Memos",ht["Cost_Memos"]),
                                        new SqlParameter("@Cost1",ht["Cost1"]),
                                        new SqlParameter("@Cost2",ht["Cost2"]),
                                        new SqlParameter("@Cost3",ht["Cost3"]),
                                        new SqlParameter("@Cost4",ht["Cost4"]),
                                        new SqlParameter("@Cost5",ht["Cost5"]),
                                        new SqlParameter("@Cost6",ht["Cost6"]),
                                        new SqlParameter("@Cost7",ht["Cost7"]),
                                        new SqlParameter("@Cost8",ht["Cost8"]),
                                        new SqlParameter("@Price1",ht["Price1"]),
                                        new SqlParameter("@Price2",ht["Price2"]),
                                        new SqlParameter("@Price3",ht["Price3"]),
                                        new SqlParameter("@Price4",ht["Price4"]),
                                        new SqlParameter("@Price5",ht["Price5"]),
                                        new SqlParameter("@Price6",ht["Price6"]),
                                        new SqlParameter("@Price7",ht["Price7"]),
                                        new SqlParameter("@Price8",ht["Price8"]),
                                        new SqlParameter("@Price9",ht["Price9"]),
                                        new SqlParameter("@Price10",ht["Price10"]),
                                        new SqlParameter("@Price11",ht["Price11"]),
                                        new SqlParameter("@Price12",ht["Price12"]),
                                        new SqlParameter("@In_Emp_Name",ht["In_Emp_Name"]),
                                        new SqlParameter("@InDate",ht["InDate"]),
                                        new SqlParameter("@SH_Emp_Name",ht["SH_Emp_Name"]),
                                        new SqlParameter("@SHDate",ht["SHDate"]),
                                        new SqlParameter("@ViewFlag",ht["ViewFlag"]),
                                        new SqlParameter("@PrintFlag",ht["PrintFlag"]),
                                        new SqlParameter("@barcode", ht["barcode"]),
                                        new SqlParameter("@ProviderId", ht["ProviderId"]),
                                        new SqlParameter("@PicturePath", ht["PicturePath"]),
                                        new SqlParameter("@PictureName", ht["PictureName"]),
                                        new SqlParameter("@Factories1",ht["Factories1"]),
                                        new SqlParameter("@Factories2",ht["Factories2"]),
                                        new SqlParameter("@Term",ht["Term"]),
                                        new SqlParameter("@TermParm",ht["TermParm"]),
                                        new SqlParameter("@BoxSize",ht["BoxSize"]),
                                        new SqlParameter("@Expression",ht["Expression"]),
                                        new SqlParameter("@InnerLoadge",ht["InnerLoadge"])
                                        };
            // @ID must stay first in the array, because it is picked out by index 0 and marked
            // Output. Inserting a parameter ahead of it would turn the wrong one into an output.
            parameters[0].Direction = ParameterDirection.Output;
            // The method's result is the scalar that RunExecuteScalar yields for Products_Add; the
            // @ID output parameter's Value is never read here.
            object obj = DataBase.RunExecuteScalar("Products_Add", parameters);
            if (obj == null)
            {
                return 0;
            }
            else
            {
                // Convert.ToInt32 accepts int, decimal or numeric-string results. A DBNull result
                // would throw InvalidCastException rather than give 0.
                return Convert.ToInt32(obj);
            }
        }
        /// <summary>
        ///更新数据
        /// </summary>
        public static int Update(Hashtable ht)
        {
            // Same keys as Add, plus Prd_ID. Any non-null value sent under a name that
            // products_Update does not declare makes SQL Server reject the call, so both lists
            // must stay in step with their procedures.
            SqlParameter[] parameters = {
                                        new SqlParameter("@ID",SqlDbType.Int),
                                        new SqlParameter("@Prd_ID",ht["Prd_ID"]),
                                        new SqlParameter("@Prd_ItemNo",ht["Prd_ItemNo"]),
                                        new SqlParameter("@Prd_ItemNo1",ht["Prd_ItemNo1"]),
                                        new SqlParameter("@Prd_ItemNo2",ht["Prd_ItemNo2"]),
                                        new SqlParameter("@Prd_ItemNo3",ht["Prd_ItemNo3"]),
                                        new SqlParameter("@Prd_CName",ht["Prd_CName"]),
                                        new SqlParameter("@Prd_EName",ht["Prd_EName"]),
                                        new SqlParameter("@BG_CName",ht["BG_CName"]),
                                        new SqlParameter("@BG_EName",ht["BG_EName"]),
                                        new SqlParameter("@Prd_BarCode",ht["Prd_BarCode"]),
                                        new SqlParameter("@HS",ht["HS"]),
                                        new SqlParameter("@Prd_GG",ht["Prd_GG"]),
                                        new SqlParameter("@Prd_Size",ht["Prd_Size"]),
                                        new SqlParameter("@Prd_cp_l",ht["Prd_cp_l"]),
                                        new SqlParameter("@Prd_cp_w",ht["Prd_cp_w"]),
                                        new SqlParameter("@Prd_cp_h",ht["Prd_cp_h"]),
                                        new SqlParameter("@Prd_cp_nw",ht["Prd_cp_nw"]),
                                        new SqlParameter("@Prd_cp_nwunit",ht["Prd_cp_nwunit"]),
                                        new SqlParameter("@Prd_cp_nwunitE",ht["Prd_cp_nwunitE"]),
                                        new SqlParameter("@Capacity",ht["Capacity"]),
                                        new SqlParameter("@Capacity_Unit",ht["Capacity_Unit"]),
                                        new SqlParameter("@Capacity_UnitE",ht["Capacity_UnitE"]),
                                        new SqlParameter("@Prd_CUnit",ht["Prd_CUnit"]),
                                        new SqlParameter("@Prd_EUnit",ht["Prd_EUnit"]),
                                        new SqlParameter("@Prd_Type",ht["Prd_Type"]),
                                        new SqlParameter("@SetSL",ht["SetSL"]),
                                        new SqlParameter("@PublicDate",ht["PublicDate"]),
                                        new SqlParameter("@Prd_Place",ht["Prd_Place"]),
                                        new SqlParameter("@Prd_Note",ht["Prd_Note"]),
                                        new SqlParameter("@DesignType",ht["DesignType"]),
                                        new SqlParameter("@Design_Emp_Name",ht["Design_Emp_Name"]),
                                        new SqlParameter("@CField1",ht["CField1"]),
                                        new SqlParameter("@CField2",ht["CField2"]),
                                        new SqlParameter("@CField3",ht["CField3"]),
                                        new SqlParameter("@CField4",ht["CField4"]),
                                        new SqlParameter("@CField5",ht["CField5"]),
                                        new SqlParameter("@CField6",ht["CField6"]),
                                        new SqlParameter("@CField7",ht["CField7"]),
                                        new SqlParameter("@CField8",ht["CField8"]),
                                        new SqlParameter("@EField1",ht["EField1"]),
                                        new SqlParameter("@EField2",ht["EField2"]),
                                        new SqlParameter("@EField3",ht["EField3"]),
                                        new SqlParameter("@EField4",ht["EField4"]),
                                        new SqlParameter("@EField5",ht["EField5"]),
                                        new SqlParameter("@EField6",ht["EField6"]),
                                        new SqlParameter("@EField7",ht["EField7"]),
                                        new SqlParameter("@EField8",ht["EField8"]),
                                        new SqlParameter("@TreeId",ht["TreeId"]),
                                        new SqlParameter("@PackingType",ht["PackingType"]),
                                        new SqlParameter("@PackingTypeE",ht["PackingTypeE"]),
                                        new SqlParameter("@Prd_Inner",ht["Prd_Inner"]),
                                        new SqlParameter("@Prd_InnerUnit",ht["Prd_InnerUnit"]),
                                        new SqlParameter("@Prd_InnerUnitE",ht["Prd_InnerUnitE"]),
                                        new SqlParameter("@IPackingType",ht["IPackingType"]),
                                        new SqlParameter("@IPackingTypeE",ht["IPackingTypeE"]),
                                        new SqlParameter("@Prd_Middle",ht["Prd_Middle"]),
                                        new SqlParameter("@Prd_MiddleUnit",ht["Prd_MiddleUnit"]),
                                        new SqlParameter("@Prd_MiddleUnitE",ht["Prd_MiddleUnitE"]),
                                        new SqlParameter("@MPackingType",ht["MPackingType"]),
                                        new SqlParameter("@MPackingTypeE",ht["MPackingTypeE"]),
                                        new SqlParameter("@Prd_Ctn",ht["Prd_Ctn"]),
                                        new SqlParameter("@Box_l",ht["Box_l"]),
                                        new SqlParameter("@Box_w",ht["Box_w"]),
                                        new SqlParameter("@Box_h",ht["Box_h"]),
                                        new SqlParameter("@MBox_l",ht["MBox_l"]),
                                        new SqlParameter("@MBox_w",ht["MBox_w"]),
                                        new SqlParameter("@MBox_h",ht["MBox_h"]),
                                        new SqlParameter("@Prd_l",ht["Prd_l"]),
                                        new SqlParameter("@Prd_w",ht["Prd_w"]),
                                        new SqlParameter("@Prd_h",ht["Prd_h"]),
                                        new SqlParameter("@Prd_Vol",ht["Prd_Vol"]),
                                        new SqlParameter("@Prd_GW",ht["Prd_GW"]),
                                        new SqlParameter("@Prd_NW",ht["Prd_NW"]),
                                        new SqlParameter("@Cost",ht["Cost"]),
                                        new SqlParameter("@Cost_Memos",ht["Cost_Memos"]),
                                        new SqlParameter("@Cost1",ht["Cost1"]),
                                        new SqlParameter("@Cost2",ht["Cost2"]),
                                        new SqlParameter("@Cost3",ht["Cost3"]),
                                        new SqlParameter("@Cost4",ht["Cost4"]),
                                        new SqlParameter("@Cost5",ht["Cost5"]),
                                        new SqlParameter("@Cost6",ht["Cost6"]),
                                        new SqlParameter("@Cost7",ht["Cost7"]),
                                        new SqlParameter("@Cost8",ht["Cost8"]),
                                        new SqlParameter("@Price1",ht["Price1"]),
                                        new SqlParameter("@Price2",ht["Price2"]),
                                        new SqlParameter("@Price3",ht["Price3"]),
                                        new SqlParameter("@Price4",ht["Price4"]),
                                        new SqlParameter("@Price5",ht["Price5"]),
                                        new SqlParameter("@Price6",ht["Price6"]),
                                        new SqlParameter("@Price7",ht["Price7"]),
                                        new SqlParameter("@Price8",ht["Price8"]),
                                        new SqlParameter("@Price9",ht["Price9"]),
                                        new SqlParameter("@Price10",ht["Price10"]),
                                        new SqlParameter("@Price11",ht["Price11"]),
                                        new SqlParameter("@Price12",ht["Price12"]),
                                        new SqlParameter("@In_Emp_Name",ht["In_Emp_Name"]),
                                        new SqlParameter("@InDate",ht["InDate"]),
                                        new SqlParameter("@SH_Emp_Name",ht["SH_Emp_Name"]),
                                        new SqlParameter("@SHDate",ht["SHDate"]),
                                        new SqlParameter("@ViewFlag",ht["ViewFlag"]),
                                        new SqlParameter("@PrintFlag",ht["PrintFlag"]),
                                        new SqlParameter("@barcode", ht["barcode"]),
                                        new SqlParameter("@ProviderId", ht["ProviderId"]),
                                        new SqlParameter("@PicturePath", ht["PicturePath"]),
                                        new SqlParameter("@PictureName", ht["PictureName"]),
                                        new SqlParameter("@Factories1",ht["Factories1"]),
                                        new SqlParameter("@Factories2",ht["Factories2"]),
                                        new SqlParameter("@Term",ht["Term"]),
                                        new SqlParameter("@TermParm",ht["TermParm"]),
                                        new SqlParameter("@BoxSize",ht["BoxSize"]),
                                        new SqlParameter("@Expression",ht["Expression"]),
                                        new SqlParameter("@InnerLoadge",ht["InnerLoadge"])

                                        };
            // As in Add, marking the output depends on @ID sitting at index 0.
            parameters[0].Direction = ParameterDirection.Output;
            // Returns the scalar from products_Update converted to int, or 0 when it is null; the
            // @ID output value is not read.
            object obj = DataBase.RunExecuteScalar("products_Update", parameters);
            if (obj == null)
            {
                return 0;
            }
            else
            {
                return Convert.ToInt32(obj);
            }
        }



        /// <summary>
        /// 查询指定记录
        /// </summary>
        /// <param name="id">编号</param>
        public static DataTable View(String id)
        {
            // The id string is sent as @ID, and ProductView's rows come back as a DataTable.
            SqlParameter[] para ={ new SqlParameter("@ID", id) };
            return DataBase.RunProcGetTable("ProductView", para);
        }

        /// <summary>
        /// 判断是否有下级分类（关联分类）
        /// </summary>
        public static int existSubSort(Hashtable ht)
        {
            // The caller must put whereStr and FieldIndex entries in ht; a missing entry is sent
            // as nothing. The int returned comes from RunExecuteScalar1.
            SqlParameter[] para ={ new SqlParameter("@whereStr", ht["whereStr"]),
                                     new SqlParameter("@FieldIndex",ht["FieldIndex"])
                                    
                                 };
            return DataBase.RunExecuteScalar1("CrossTree_existSubSort", para);
        }
        /// <summary>
        /// 得到分类的下级分类（关联分类）
        /// </summary>
        public static DataTable getSubSorts(Hashtable ht)
        {
            // Takes the same two inputs as existSubSort, but returns the rows from
            // CrossTree_getSubSorts instead of a single number.
            SqlParameter[] para ={ 
                                     new SqlParameter("@whereStr", ht["whereStr"]),
                                     new SqlParameter("@FieldIndex",ht["FieldIndex"])
                                 };
            return DataBase.RunProcGetTable("CrossTree_getSubSorts", para);
        }

        public static string Product_tree2_value(string id)
        {
            // The procedure's scalar result comes back as a string through RunExecuteScalarStr.
            SqlParameter[] sqlpara ={ new SqlParameter("@ID", id) };
            return DataBase.RunExecuteScalarStr("Product_tree2_value", sqlpara);
        }
        //树型产品立即刷新
        public static void Product_Import(Hashtable ht)
        {
            // ht must hold the keys Prd_ItemNo, PicturePath, PictureName, NodeFiled and node,
            // spelled as here. Unlike ImportFile2, this sends @NodeFiled and @node rather than a
            // TreeNode value. The trailing comma in the initializer is legal C# and adds no
            // element.
            SqlParameter[] para ={ 
          new SqlParameter("@Prd_ItemNo", ht["Prd_ItemNo"]), 
                                     new SqlParameter("@PicturePath",ht["PicturePath"]),
                                     new SqlParameter("@PictureName",ht["PictureName"]),
                                     new SqlParameter("@NodeFiled",ht["NodeFiled"]),
                                     new SqlParameter("@node",ht["node"]),
                                     
                                 };
            // Any count returned by RunExecute is discarded.
            DataBase.RunExecute("Product_Import", para);
        }

        /// <summary>
        /// 通用查询(公式)
        /// </summary>
        public static DataTable Common(Hashtable ht)
        {
            // colums and filter come from ht and go unchanged to Product_Common. ExpressionCommon
            // sends the same pair to Expression_Common instead.
            SqlParameter[] para = { 
                                        new SqlParameter("@colums",ht["colums"]),
                                        new SqlParameter("@filter",ht["filter"]),
                                        
                                    };
            return DataBase.RunProcGetTable("Product_Common", para);
        }

        /// <summary>
        /// 通用查询(表达式)
        /// </summary>
        public static DataTable ExpressionCommon(Hashtable ht)
        {
            // Same two keys read from ht as in Common; only the procedure name differs.
            SqlParameter[] para = { 
                                        new SqlParameter("@colums",ht["colums"]),
                                        new SqlParameter("@filter",ht["filter"]),
                                        
                                    };
            return DataBase.RunProcGetTable("Expression_Common", para);
        }
        /// <summary>
        /// 表达式通用
        /// </summary>
        public static DataTable GetExpressionParam(string ExpressionName)
        {
            // The expression name is the only input, and GetZXL's rows are returned.
            SqlParameter[] para = { 
                                        new SqlParameter("@ExpressionName",ExpressionName)
                                    };
            return DataBase.RunProcGetTable("GetZXL", para);
        }
        /// <summary>
        /// 根据treeid得到所有子德节点的id集
        /// </summary>
        public static DataTable GetIdList(string treeID)
        {
            // treeID is sent as @treeid, and the rows from GetProductIDList are returned.
            SqlParameter[] para = { 
                                        new SqlParameter("@treeid",treeID)
                                    };
            return DataBase.RunProcGetTable("GetProductIDList", para);
        }


        public static int ProductAmount()
        {
            // Unlike the other queries this runs inline SQL, so CommandType is set to Text
            // explicitly.
            SqlCommand CMD = DataBase.CreatCmd("select count(*) from products");
            CMD.CommandType = CommandType.Text;
            // The connection is opened only if it is not already open, but it is closed afterwards
            // either way. A connection that was open on entry therefore comes back closed.
            if (CMD.Connection.State != ConnectionState.Open)
            {
                CMD.Connection.Open();
            }
            // SQL Server's count(*) yields an int, which is why the direct cast works.
            int i = (int)CMD.ExecuteScalar();
            CMD.Connection.Close();
            return i;
        }

        /// <summary>
        /// 执行存储过程返回结果集
        /// </summary>
        public static DataTable GV(string storeproc)
        {
            // Runs any procedure by name with no parameters and returns its rows.
            return DataBase.RunProcGetTable(storeproc);
        }
        /// <summary>
        /// 执行存储过程返回结果集
        /// </summary>
        public static DataTable GV(string storeproc, Hashtable ht)
        {
            // Builds one parameter per Hashtable entry; an empty Hashtable gives an empty array,
            // so the procedure is called with no arguments.
            SqlParameter[] parameters = new SqlParameter[ht.Count];
            System.Collections.IDictionaryEnumerator _enumerator = ht.GetEnumerator();
            int i = 0;
            // A Hashtable's enumeration order is not defined, so the array order is arbitrary and
            // the procedure has to bind the parameters by name, not position.
            while (_enumerator.MoveNext())
            {
                // Every value is sent as a string through ToString. For example, key treeid with
                // value 5 becomes @treeid = "5". A null value throws NullReferenceException here.
                SqlParameter param = MakeParam("@" + _enumerator.Key.ToString(), _enumerator.Value.ToString());
                parameters[i] = param;
                i++;
            }

            return DataBase.RunProcGetTable(storeproc, parameters);
        }

        /// <summary>
        /// Creates an input parameter whose type SqlClient infers from the string value, so it goes
        /// to the server as NVarChar.
        /// </summary>
        public static SqlParameter MakeParam(string ParamName, string Value)
        {
            return new SqlParameter(ParamName, Value);
        }

    }
}
