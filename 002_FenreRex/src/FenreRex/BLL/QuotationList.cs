using System.Data;
using FenreRex.Model;
namespace FenreRex.BLL
{
	/// <summary>
	/// QuotationList
	/// </summary>
	class QuotationList
	{
		/// <summary>
		/// Each instance creates its own data-access object and forwards every call to it
		/// unchanged, so any checks or errors come only from that layer.
		/// </summary>
		private readonly FenreRex.DAL.QuotationList dal=new FenreRex.DAL.QuotationList();
		public QuotationList()
		{}

		/// <summary>
		/// 增加一条数据
		/// </summary>
		public int Add(FenreRex.Model.QuotationList model)
		{
			return dal.Add(model);
		}
		
		/// <summary>
		/// 更新一条数据
		/// </summary>
		public void Update(FenreRex.Model.QuotationList model)
		{
			dal.Update(model);
		}

		/// <summary>
		/// 删除一条数据
		/// </summary>
		public void Delete(int id)
		{			
			dal.Delete(id);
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
		public DataSet GetAllList()
		{
			// An empty filter string is passed so the data-access layer receives no condition and
			// lists every row.
			return GetList("");
		}

	}
}
