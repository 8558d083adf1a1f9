/*
 * Confirmation dialog that shows a single message above the OK and Cancel buttons.
 */
using FenreRex.Function;

namespace FenreRex.Product
{
    /// <summary>
    /// 图片操作的确认框：显示问题，确定返回 OK。
    /// </summary>
    public class PictureCommon : SimpleDialog
    {
        public PictureCommon(string message) : base("提示")
        {
            AddMessage(message);
        }
    }
}
