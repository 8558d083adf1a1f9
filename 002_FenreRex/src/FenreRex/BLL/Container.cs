using System.Data;
using FenreRex.Model;
namespace FenreRex.BLL
{
	/// <summary>
	/// Container
	/// </summary>
	class Container
	{
		private readonly FenreRex.DAL.Container dal=new FenreRex.DAL.Container();
		public Container()
		{}

		/// <summary>
		/// 增加一条数据
		/// </summary>
		public int Add(FenreRex.Model.Container model)
		{
			return dal.Add(model);
		}
		
		
		/// <summary>
		/// 更新一条数据
		/// </summary>
		public void Update(FenreRex.Model.Container model)
		{
			dal.Update(model);
		}

		/// <summary>
		/// 删除一条数据
		/// </summary>
		public void Delete(int id,string ContainerName)
		{
			
			// Deletion needs both the id and the container name, and both are forwarded unchanged.
			dal.Delete(id,ContainerName);
		}
		
		/// <summary>
		/// 获得数据列表
		/// </summary>
		public DataSet GetList(string strWhere)
		{
			return dal.GetList(strWhere);
		}
			
		/// <summary>
		/// 获得数据列表
		/// </summary>
		public DataTable  GetList()
		{
            // This overload returns a DataTable rather than a DataSet, unlike the filtered and
            // full listings below.
            return dal.GetList();
		}
		/// <summary>
		/// 获得数据列表
		/// </summary>
		public DataSet GetAllList()
		{
			// Passing an empty filter lists all containers.
			return GetList("");
		}
	}
}
