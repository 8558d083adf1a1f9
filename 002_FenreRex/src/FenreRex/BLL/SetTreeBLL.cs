/*
 * Thin static wrappers that send tree-setting changes and print or report queries to stored
 * procedures through DataBase. SetTreeBLL reorders and renames tree entries and reads one entry's
 * table. PrintInfo fetches print, quote and CD tables, and also holds one static DataTable that
 * any code can set and later read back.
 */
using System.Data.SqlClient;
using FenreRex.DAL;
using System.Data;
namespace FenreRex.BLL
{
    class SetTreeBLL
    {
        /// <summary>
        /// The result of RunExecuteScalar is ignored; ID and type go to TypeOrder unchanged.
        /// </summary>
        public static void typeOrder(int ID,int type)
        {
            SqlParameter[] param ={
                                      new SqlParameter("@ID",ID),
                                      new SqlParameter("@type",type)
                                  };
            DataBase.RunExecuteScalar("TypeOrder", param);
        }

        public static int typeName(int id,string Cname,string Ename)
        {
            SqlParameter[] param ={
                                      new SqlParameter("@ID",id),
                                      new SqlParameter("@Cname",Cname),
                                       new SqlParameter("@Ename",Ename)
                                  };
            // rr is whatever int DataBase.RunExecute returns for UpdateTreeTitle, handed straight
            // to the caller.
            int rr = DataBase.RunExecute("UpdateTreeTitle", param);
            return rr;
        }

        public static System.Data.DataTable GetTreeByID(int id)
        {

            SqlParameter[] param ={ 
                                             new SqlParameter ("@id",id) 
                                             };
            return
            DataBase.RunProcGetTable("GetTreeByID", param);
        }

    }
    class PrintInfo
    {
         /// <summary>
         /// Shared by the whole process, not held per instance: it starts null and keeps the last
         /// table set through PrintProduct until replaced.
         /// </summary>
         static DataTable printproduct;
         public PrintInfo()
        {}
         public static DataTable PrintProduct   // Property
         {
             get{return printproduct;}
             set{printproduct=value;}
         }

        public static DataTable getPrintTable(string whereID)
        {

            SqlParameter[] param ={ 
                                             new SqlParameter ("@WhereID",whereID) 
                                             };
            return
            DataBase.RunProcGetTable("PrintProductById", param);
        }

        public static System.Data.DataTable getQuoteTable(string orderNo)
        {

            SqlParameter[] param ={ 
                                             new SqlParameter ("@OrderNO",orderNo) 
                                             };
            return
            DataBase.RunProcGetTable("PrintQuote", param);
        }
        public static DataTable getCDTable(string whereID)
        {
            SqlParameter[] param ={
                                             new SqlParameter ("@WhereID",whereID) 
                                             };
            return DataBase.RunProcGetTable("GetProductStateForCD", param);
        }
    }

}
