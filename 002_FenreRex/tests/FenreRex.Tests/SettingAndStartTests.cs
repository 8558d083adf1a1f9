/*
 * Exercises the setup screens through their own handlers: attaching a database and writing the
 * connection string into the app config, reordering and renaming product categories, writing the
 * display mode and picture folder to ProductSet.xml, and the container table's add, update, list
 * and delete. Each test saves what it changes and restores it in finally, so later tests see the
 * shipped state.
 */
using System;
using System.Configuration;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using FenreRex.Config;
using FenreRex.Setting;
using Xunit;
using static ScreenTests;

// The first-run database dialog, the category order and names, the display mode and picture
// folder, and the container table's own SQL.
public class SettingAndStartTests
{
    /// <summary>
    /// Fields is declared on SimpleDialog, so the field is looked up on that type rather than on
    /// the dialog's own.
    /// </summary>
    static Control Fields(Form f) => (Control)typeof(FenreRex.Function.SimpleDialog).GetField("Fields", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(f);

    [Fact]
    public void AttachDatabase_AttachesAndWritesTheConnectionString()
    {
        // The config file is rewritten by the attach dialog; its text is saved here and written
        // back in finally.
        string config = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile;
        string before = File.ReadAllText(config);
        try
        {
            using (var attach = new AttachDBFrm())
            {
                attach.Show();
                TextBox[] boxes = Fields(attach).Controls.OfType<TextBox>().ToArray();
                // The fourth text box supplies the password part of the connection string asserted
                // below.
                boxes[3].Text = "standin";
                // The accept click shows exactly one message box.
                Assert.Equal(1, Answering(DialogResult.OK, () => attach.AcceptButton.PerformClick()));
            }
            // Reopening the config from disk shows the ConnStr setting was written to the file.
            Assert.Equal("Data Source=127.0.0.1,1433;Initial Catalog=FenreRex;User ID=sa;Password=standin",
                ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).AppSettings.Settings["ConnStr"].Value);
            // In force in the same run: the login that follows reads it.
            Assert.Equal("Data Source=127.0.0.1,1433;Initial Catalog=FenreRex;User ID=sa;Password=standin", Ellanor.Functions.SqlHelper.GetConnStr());
        }
        finally
        {
            File.WriteAllText(config, before);
        }
    }

    [Fact]
    public void CategoryOrderAndNames_AreChangedThroughTheirScreens()
    {
        DataTable types = FenreRex.BLL.Product.GetClassDef();
        // The second category's ID and name are kept so finally can restore them after the move
        // and rename.
        int second = (int)types.Rows[1]["ID"];
        string name = (string)types.Rows[1]["Cname"];
        try
        {
            using (var order = new SetTree())
            {
                order.Show();
                Application.DoEvents();
                var grid = Field<DataGridView>(order, "Grid");
                // Move acts on the grid's current cell, so the second row is selected first.
                grid.CurrentCell = grid.Rows[1].Cells[0];
                // With 1 passed, the category selected in the second row becomes the first in
                // GetClassDef's order, as the next assertion checks.
                Run(order, "Move", 1);
            }
            Assert.Equal(second, FenreRex.BLL.Product.GetClassDef().Rows[0]["ID"]);

            using (var names = new SetTreeName())
            {
                names.Show();
                Application.DoEvents();
                var grid = Field<DataGridView>(names, "Grid");
                grid.Rows[0].Cells["Cname"].Value = "新分类";
                // The rename screen's Buttons panel holds a single button. Its click writes the
                // edited Cname and shows a message box that is answered OK.
                Answering(DialogResult.OK, () => Field<FlowLayoutPanel>(names, "Buttons").Controls.OfType<Button>().Single().PerformClick());
            }
            Assert.Equal("新分类", FenreRex.BLL.Product.GetClassDef().Rows[0]["Cname"]);
        }
        finally
        {
            // Puts back the moved category's name, English name and order position 2.
            FenreRex.BLL.SetTreeBLL.typeName(second, name, (string)types.Rows[1]["Ename"]);
            FenreRex.BLL.SetTreeBLL.typeOrder(second, 2);
        }
    }

    [Fact]
    public void DisplayModeAndPictureFolder_AreWrittenToProductSet_AndTheFolderDialogCloses()
    {
        string file = Path.Combine(Application.StartupPath, "XMLConfig", "ProductSet.xml");
        string before = File.ReadAllText(file);
        // The trailing '/' is trimmed so the exact text typed can be compared with what
        // ProductSet.xml holds afterwards.
        string folder = Path.GetTempPath().TrimEnd('/');
        try
        {
            using (var model = new SetModel())
                AllControls(model).OfType<RadioButton>().Single(r => r.Text == "缩略图").Checked = true;
            using (var dir = new PictureDir())
            {
                dir.Show();
                // The check box is cleared before the folder is typed, so the typed folder is what
                // gets saved.
                Fields(dir).Controls.OfType<CheckBox>().Single().Checked = false;
                Fields(dir).Controls.OfType<TextBox>().Single().Text = folder;
                Answering(DialogResult.OK, () => dir.AcceptButton.PerformClick());
                // Accepting closes and disposes the dialog itself.
                Assert.True(dir.IsDisposed);
            }
            using (var dir = new PictureDir())
            {
                dir.Show();
                // CancelButton2 also disposes the dialog, and the Dir value saved by the accept
                // above is left unchanged.
                Field<Button>(dir, "CancelButton2").PerformClick();
                Assert.True(dir.IsDisposed);
            }
            var xml = new XmlControl(Application.StartupPath + "//XMLConfig//ProductSet.xml");
            Assert.Equal("0", xml.read("Product", "ViewType", "value"));
            Assert.Equal(folder, xml.read("Product", "Dir", "value"));
        }
        finally
        {
            File.WriteAllText(file, before);
        }
    }

    [Fact]
    public void Containers_AreWrittenAndReadByTheirOwnSql()
    {
        var containers = new FenreRex.BLL.Container();
        string name = Unique("T");
        int id = containers.Add(new FenreRex.Model.Container { ContainerName = name, ContainerSize = "30" });
        // The new ID must be above 1.
        Assert.True(id > 1);
        containers.Update(new FenreRex.Model.Container { id = id, ContainerName = name, ContainerSize = "33" });
        // GetList takes a raw WHERE clause. The generated name holds only letters and hex digits,
        // so it can be quoted directly.
        DataTable found = containers.GetList("ContainerName = '" + name + "'").Tables[0];
        // Single also proves the generated name matched exactly one row.
        Assert.Equal("33", found.Rows.Cast<DataRow>().Single()["ContainerSize"]);
        containers.Delete(id, name);
        Assert.Empty(containers.GetList("ContainerName = '" + name + "'").Tables[0].Rows.Cast<DataRow>());
    }
}
