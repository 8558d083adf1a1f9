/*
 * Drives the product screens end to end through their private members: Set and Field reach fields
 * by reflection and Run calls handlers, so each step works as a click would. The first test writes
 * two JPEGs to a temporary folder and saves a product with them through Addproduct. It then finds
 * that product in ViewProduct, both as a row and as a thumbnail in the PhotosPane, edits it,
 * switches modes and deletes it along with its copied pictures. The other two tests add, rename
 * and delete a category in the product tree, and export products to an Excel report, each putting
 * back the static or file state it changes.
 */
using System;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using FenreRex;
using FenreRex.DAL;
using FenreRex.Product;
using Xunit;
using static ScreenTests;

// The product screens: adding (with a supplier picked from the list) and editing a product with
// pictures and a category in Addproduct, the list in ViewProduct (rows and thumbnails), deleting it
// there, its category tree, and the Excel export.
public class ProductScreenTests
{
    /// <summary>
    /// Only private instance fields are found; with a wrong name, GetField gives null and the call
    /// throws, so the test fails at that step.
    /// </summary>
    static void Set(object form, string name, object value) =>
        form.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).SetValue(form, value);

    [Fact]
    public void Product_AddedWithTwoPictures_IsListedAsRowAndThumbnail_EditedAndDeleted_AndNeedsAnItemNumber()
    {
        string source = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(source);
        string item = Unique("T");
        string folder = Path.Combine(Application.StartupPath, "Picture", "Test" + item);
        // ModeFlag is static and is changed by the mode buttons, so its value is kept here and put
        // back in finally for the other tests.
        string mode = ViewProduct.ModeFlag, supplier = null;
        try
        {
            foreach (string name in new[] { item + "-a.jpg", item + "-b.jpg" })
                using (var picture = new Bitmap(40, 30)) picture.Save(Path.Combine(source, name), System.Drawing.Imaging.ImageFormat.Jpeg);

            using (var add = new Addproduct(1, 0))
            {
                add.Show();
                Application.DoEvents();
                // sid and Epath are private; Epath names the folder under Picture that the save
                // copies the pictures into, checked below as folder.
                Set(add, "sid", "2");
                Set(add, "Epath", "Test" + item);
                Field<TextBox>(add, "txtTreeId").Text = "玩具\\车";
                Field<TextBox>(add, "txtPrd_CName").Text = "测试车";
                // The item number is still empty, so this save is refused with one prompt.
                Assert.Equal(1, Answering(DialogResult.OK, () => Run(add, "btnSave_Click", add, EventArgs.Empty)));

                Field<TextBox>(add, "txtPrd_itemNO").Text = item;
                // The outer box (外盒) and the inner box (内盒) as the form groups them.
                foreach (var (name, value) in new[] { ("txtPrd_l", "60"), ("txtPrd_w", "40"), ("txtPrd_h", "50"), ("txtBox_l", "20"), ("txtBox_w", "15"), ("txtBox_h", "10") })
                    Field<TextBox>(add, name).Text = value;
                // The handler receives the supplier list opened by button2_Click, takes the name
                // in its first row and double-clicks it, which must copy that name into
                // txtFactories1.
                Answering(list =>
                {
                    supplier = Field<DataTable>(list, "dtProviderList").Rows[0]["companyName"].ToString();
                    Run(list, "providerList_MouseDoubleClick", list, null);
                }, () => Run(add, "button2_Click", add, EventArgs.Empty));
                Assert.NotEmpty(supplier);
                Assert.Equal(supplier, Field<TextBox>(add, "txtFactories1").Text);
                foreach (string name in new[] { item + "-a.jpg", item + "-b.jpg" })
                    Field<ListBox>(add, "listBox1").Items.Add(Path.Combine(source, name));
                // With an item number and pictures set, the save goes through, closes the form
                // with OK and copies both files into folder.
                Answering(DialogResult.OK, () => Run(add, "btnSave_Click", add, EventArgs.Empty));
                Assert.Equal(DialogResult.OK, add.DialogResult);
            }
            Assert.True(File.Exists(Path.Combine(folder, item + "-a.jpg")));
            Assert.True(File.Exists(Path.Combine(folder, item + "-b.jpg")));

            // Strwhere and pageindex are static and are read by ViewProduct when it loads, so they
            // are set before it is built; Strwhere is cleared in finally.
            FenreRex.BLL.Product.Strwhere = " Prd_ItemNo='" + item + "'";
            FenreRex.BLL.Product.pageindex = 1;
            using (var view = new ViewProduct())
            {
                view.Show();
                Application.DoEvents();
                DataTable page = Field<DataTable>(view, "dser");
                Assert.Single(page.Rows.Cast<DataRow>());
                DataRow row = page.Rows[0];
                Assert.Equal("测试车", row["Prd_CName"]);
                // The category path typed as text is stored as its id.
                Assert.Equal(2, (int)row["TreeId"]);
                // PictureName keeps every file, comma separated in the order they were listed;
                // PhotosPane shows only the first one.
                Assert.Equal(item + "-a.jpg," + item + "-b.jpg", row["PictureName"]);
                Assert.Equal("Picture\\Test" + item + item + "-a.jpg", row["PictureName2"]);
                Assert.Equal(supplier, FenreRex.BLL.Product.View(row["Prd_ID"].ToString()).Rows[0]["Factories1"]);

                using (var edit = new Addproduct(2, Convert.ToInt32(row["Prd_ID"])))
                {
                    edit.Show();
                    Application.DoEvents();
                    Assert.Equal("测试车", Field<TextBox>(edit, "txtPrd_CName").Text);
                    Field<TextBox>(edit, "txtPrd_CName").Text = "测试车二";
                    Answering(DialogResult.OK, () => Run(edit, "btnSave_Click", edit, EventArgs.Empty));
                    Assert.Equal(DialogResult.OK, edit.DialogResult);
                }
                // getdate reloads dser, so the edit shows up without opening a new screen.
                Run(view, "getdate");
                Run(view, "tsbPictrueMode_Click", view, EventArgs.Empty);
                Assert.Equal("测试车二", Field<DataTable>(view, "dser").Rows[0]["Prd_CName"]);
                var pane = Field<FotoVision.PhotosPane>(view, "photosPane");
                Panel cell = Field<FlowLayoutPanel>(pane, "thumbnails").Controls.Cast<Panel>().Single();
                Assert.Equal(item, cell.Controls.OfType<Label>().Single().Text);
                Assert.Equal(new Size(40, 30), cell.Controls.OfType<PictureBox>().Single().Image.Size);
                // Double-clicking a cell selects it and raises OpenPhoto; the view is expected to
                // open the selected photo, which hands the thumbnail's own Image to the large
                // picture box, so Assert.Same is used rather than a size check.
                Run(cell, "OnDoubleClick", EventArgs.Empty);
                Assert.Equal(FotoVision.PhotosMode.PhotoShow, pane.Mode);
                Assert.Same(cell.Controls.OfType<PictureBox>().Single().Image, Field<PictureBox>(pane, "photo").Image);
                Run(view, "tsbRecordMode_Click", view, EventArgs.Empty);
                var grid = Field<DataGridView>(view, "dataGridView1");
                Assert.True(grid.Visible);
                decimal Under(string title) => Convert.ToDecimal(grid.Rows[0].Cells[grid.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == title).Index].Value);
                // The 外箱 columns must read 60, 40 and 50, the values typed into txtPrd_l, txtPrd_w
                // and txtPrd_h.
                Assert.Equal(new[] { 60m, 40m, 50m }, new[] { Under("外箱长"), Under("外箱宽"), Under("外箱高") });
                // Back to thumbnails, in thumbnails mode: the old picture box goes with its image, a new one shows the picture.
                PictureBox shown = cell.Controls.OfType<PictureBox>().Single();
                Run(view, "tsbPictrueMode_Click", view, EventArgs.Empty);
                Assert.True(shown.IsDisposed);
                // UpdateThumbnails begins with ClearThumbnails, which sets Mode back to
                // Thumbnails, so the pane leaves PhotoShow even though it was last put there.
                Assert.Equal(FotoVision.PhotosMode.Thumbnails, pane.Mode);
                Assert.True(Field<FlowLayoutPanel>(pane, "thumbnails").Visible);
                // The new cell's image is loaded again from the copied file, so it is still 40×30.
                Assert.Equal(new Size(40, 30), Field<FlowLayoutPanel>(pane, "thumbnails").Controls.Cast<Panel>().Single().Controls.OfType<PictureBox>().Single().Image.Size);
                Run(view, "tsbRecordMode_Click", view, EventArgs.Empty);

                // The delete is confirmed with OK; it must empty dser and, as checked once the
                // view is closed, remove the copied picture files.
                Answering(DialogResult.OK, () => Run(view, "DeleteProduct", row["Prd_ID"].ToString()));
                Assert.Empty(Field<DataTable>(view, "dser").Rows.Cast<DataRow>());
            }
            Assert.False(File.Exists(Path.Combine(folder, item + "-a.jpg")));
        }
        finally
        {
            ViewProduct.ModeFlag = mode;
            FenreRex.BLL.Product.Strwhere = "";
            Directory.Delete(source, true);
            // The folder exists only if the save got that far, and it may be gone after the
            // delete, so it is checked first.
            if (Directory.Exists(folder)) Directory.Delete(folder, true);
        }
    }

    [Fact]
    public void Category_AddedRenamedAndDeletedInTheProductTree()
    {
        string name = Unique("树类");
        // StartsWith matches the category both as added and after 改 is appended to its name, and
        // SingleOrDefault gives null once the category is deleted.
        DataRow Row() => FenreRex.BLL.Product.BindTree2().Rows.Cast<DataRow>().SingleOrDefault(r => ((string)r["sortName"]).StartsWith(name));
        // The name dialog gets the given name and OK; the confirmation and the message get Yes.
        void Answer(string text, string handler, ViewProduct view) => Answering(f =>
        {
            if (f is FormCommon)
            {
                AllControls(f).OfType<TextBox>().First().Text = text;
                Field<Button>(f, "OkButton").PerformClick();
            }
            else f.DialogResult = DialogResult.Yes;
        }, () => Run(view, handler, view, EventArgs.Empty));
        using (var view = new ViewProduct())
        {
            view.Show();
            Application.DoEvents();
            // With isselected false, the new category gets no parent and is stored with pid 0.
            Set(view, "isselected", false);
            Answer(name, "menu2Add_Click", view);
            DataRow row = Row();
            Assert.Equal(0, row["pid"]);
            string id = row["id"].ToString();
            try
            {
                TreeNode node = Field<TreeView>(view, "treeView2").Nodes.Cast<TreeNode>().Single(n => (string)n.Tag == id);
                // The rename and delete handlers act on selectnode and isselected, so both are
                // pointed at the new node first.
                Set(view, "selectnode", node);
                Set(view, "isselected", true);
                Answer(name + "改", "menu2Mdf_Click", view);
                Assert.Equal(name + "改", Row()["sortName"]);
                // The rename must change both the table row and the text of the tree node.
                Assert.Equal(name + "改", node.Text);
                int product = FenreRex.BLL.Product.Add(new System.Collections.Hashtable { ["Prd_ItemNo"] = name, ["TreeId"] = id });
                // GetProductState is counted while the new product is still in it, so that count
                // minus one is what must remain after the category is deleted.
                int others = DataBase.RunProcGetTable("GetProductState").Rows.Count - 1;
                Answer(null, "menu2Del_Click", view);
                Assert.Null(Row());
                var left = DataBase.RunProcGetTable("GetProductState").Rows.Cast<DataRow>().Select(r => (int)r["Prd_ID"]).ToArray();
                Assert.DoesNotContain(product, left);
                // Deleting the category removes its product, and only that one.
                Assert.Equal(others, left.Length);
            }
            finally
            {
                // Removes the category again in case the delete above didn't.
                FenreRex.BLL.ProductSort.Node_Del(id);
            }
        }
    }

    [Fact]
    public void ExcelExport_WritesTheSelectedProductsToTheReportFile()
    {
        string here = Environment.CurrentDirectory;
        // The report path is built from the startup folder, and the export runs with that folder
        // as the current directory, which is restored in finally.
        string report = Path.Combine(Application.StartupPath, "C:", "report.xls");
        try
        {
            Environment.CurrentDirectory = Application.StartupPath;
            // The first two products of GetProductState make the selection, joined with commas as
            // the export takes them.
            string ids = string.Join(",", DataBase.RunProcGetTable("GetProductState").Rows.Cast<DataRow>().Take(2).Select(r => r["Prd_ID"].ToString()));
            using (var export = new FenreRex.ExportFile.ExportExcel(ids, "产品")) export.Export();
            string workbook = File.ReadAllText(report);
            // The workbook is read as plain text and must contain the template name along with an
            // item number and a name expected among the exported products.
            Assert.Contains("EllanorProduct_Thumbnails_Top", workbook);
            Assert.Contains("A1001", workbook);
            Assert.Contains("布娃娃", workbook);
        }
        finally
        {
            Environment.CurrentDirectory = here;
            File.Delete(report);
        }
    }
}
