/*
 * Navigation window that copies selected entries of the MDI parent's menu into buttons. When the
 * form loads, it looks up each listed menu item by name. For each item it finds, it adds a button
 * with the item's text and enabled state, and clicking the button performs the menu item's click.
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace FenreRex
{
    /// <summary>
    /// 导航：每个按钮打开主窗口菜单中的同一个画面。
    /// </summary>
    public class Navigate : Form
    {
        /// <summary>
        /// Menu item names searched for, in button order. A name missing from the menu is skipped.
        /// </summary>
        static readonly string[] Items = { "tsmCompanyInfo", "tsmOperator", "tsmCustomer", "tsmFInfo", "tsmProduct", "tsmAddProduct", "tsmExpression" };

        public Navigate()
        {
            Name = "Navigate";
            Text = "导航";
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            ClientSize = new Size(360, 150);
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Fill, Padding = new Padding(8) };
            Controls.Add(buttons);
            Load += (s, e) =>
            {
                // MainMenuStrip is preferred; otherwise the first MenuStrip among the parent's
                // controls is used. Without an MDI parent this is null and no buttons appear.
                MenuStrip menu = MdiParent?.MainMenuStrip ?? MdiParent?.Controls.OfType<MenuStrip>().FirstOrDefault();
                if (menu == null) return;
                foreach (string name in Items)
                {
                    // The second argument true searches nested submenus too, not just the
                    // top-level items.
                    var item = menu.Items.Find(name, true).OfType<ToolStripMenuItem>().FirstOrDefault();
                    if (item == null) continue;
                    // The enabled state is copied once at load, so later changes to the menu item
                    // do not reach the button.
                    var button = new Button { Text = item.Text, Width = 100, Height = 36, Enabled = item.Enabled };
                    button.Click += (bs, be) => item.PerformClick();
                    buttons.Controls.Add(button);
                }
            };
        }
    }
}
