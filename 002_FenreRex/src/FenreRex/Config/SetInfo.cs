/*
 * Shared settings kept in static fields: tree language and tree type as string codes, and a
 * picture folder that starts as the application's startup directory.
 */
using System.Windows.Forms;

namespace FenreRex.Config
{
	/// <summary>
	///  配置文件的节点内部类）
	/// </summary>
	internal class SetInfo
	{
		#region 定义枚举常量
		public enum TreeLanguage
		{
			CN=1,EN=2
		}
		public enum TreeEnum
		{	
            Cross = 1,
            Linear = 2
        }
        #endregion

        public SetInfo(){}

        public static string Treelanguage="1";
        public static string TreeType = "2";
        public static string PictureDir = Application.StartupPath;
    }
}
