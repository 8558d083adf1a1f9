/*
 * Pairs a displayed text with a value string; ToString returns the text, which is what a ComboBox
 * shows for the item.
 */
namespace FenreRex.Function
{
    /// <summary>下拉框的一项：显示 text，带上 value（如分类编号）。</summary>
    public class ComboBoxItem
    {
        public string text;
        public string value;

        public ComboBoxItem(string text, string value)
        {
            this.text = text;
            this.value = value;
        }

        public override string ToString()
        {
            return text;
        }
    }
}
