/*
 * Data holder for one Container row, carrying id, ContainerName and ContainerSize between the DAL
 * class and its callers; each property only reads or writes its backing field.
 */
namespace FenreRex.Model
{
	/// <summary>
	/// Container:实体类(属性说明自动提取数据库字段的描述信息)
	/// </summary>
	internal class Container
	{
		public Container()
		{}
		#region Model
		private int _id;
		private string _containername;
		private string _containersize;
		public int id
		{
			set{ _id=value;}
			get{return _id;}
		}
		public string ContainerName
		{
			set{ _containername=value;}
			get{return _containername;}
		}
		public string ContainerSize
		{
			set{ _containersize=value;}
			get{return _containersize;}
		}
		#endregion Model

	}
}
