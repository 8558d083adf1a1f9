/*
 * Turns tree-node edits into stored-procedure calls. Each static method packs its arguments into
 * SqlParameter objects and hands them, with a fixed procedure name, to DataBase.RunExecuteScalar.
 * Nothing is kept between calls, and the scalar result is dropped, so callers get no value back.
 */
using System.Data.SqlClient;

using FenreRex.DAL;
namespace FenreRex.BLL
{
    class ProductSort
    {
        /// <summary>
        /// 删除树节点及子树
        /// </summary>
        /// <param name="id">需要删除的树节点ID</param>
        public static void Node_Del(string id)
        {
            // Only the node ID is sent; removing the subtree is left entirely to
            // ProductSort_Node_del.
            SqlParameter[] param ={ 
                                             new SqlParameter ("@id",id) 
                                             };

            DataBase.RunExecuteScalar("ProductSort_Node_del", param);

        }

        /// <summary>
        /// 修改树节点文字标题
        /// </summary>
        /// <param name="id"></param>
        /// <param name="CNname"></param>
        /// <param name="ENname"></param>
        public static void Node_Edit(string id, string CNname, string ENname)
        {
            // The Chinese title goes in as @SortName and the English one as @nameEN; Node_Add uses
            // the same parameter names.
            SqlParameter[] param ={ 
                                             new SqlParameter ("@id",id),                                        new SqlParameter("@SortName",CNname),
                                          
                                             new SqlParameter ("@nameEN",ENname)  
                                             };

            DataBase.RunExecuteScalar("ProductSort_Node_Edit", param);

        }

        /// <summary>
        /// 添加树节点
        /// </summary>
        /// <param name="id">父节点ID</param>
        /// <param name="CNname">树节点中文标题</param>
        /// <param name="ENname">树节点英文标题</param>
        public static void Node_Add(string id, string CNname, string ENname)
        {
            // Here @id carries the parent node's ID, not the new node's, so the new node's own ID
            // is not supplied from this side.
            SqlParameter[] param ={ 
                                             new SqlParameter ("@id",id),                                        
                                        
                                             new SqlParameter("@SortName",CNname),
                                          
                                             new SqlParameter ("@nameEN",ENname)  
                                             };

            DataBase.RunExecuteScalar("ProductSort_Node_Add", param);

        }
    }
}
