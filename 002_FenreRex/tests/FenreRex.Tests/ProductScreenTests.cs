using System;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using FenreRex;
using FenreRex.Product;
using Xunit;
using static ScreenTests;

// The product screens: adding and editing a product with pictures and a category in Addproduct, the list in
// ViewProduct (rows and thumbnails), deleting it there, and the Excel export.
public class ProductScreenTests
{
    static void Set(object form, string name, object value) =>
        form.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).SetValue(form, value);

    [Fact]
    public void Product_AddedWithTwoPictures_IsListedAsRowAndThumbnail_EditedAndDeleted_AndNeedsAnItemNumber()
    {
        string source = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(source);
        string item = "T" + Guid.NewGuid().ToString("N").Substring(0, 6);
        string folder = Path.Combine(Application.StartupPath, "Picture", "Test" + item);
        string mode = ViewProduct.ModeFlag;
        try
        {
            foreach (string name in new[] { item + "-a.jpg", item + "-b.jpg" })
                using (var picture = new Bitmap(40, 30)) picture.Save(Path.Combine(source, name), System.Drawing.Imaging.ImageFormat.Jpeg);

            using (var add = new Addproduct(1, 0))
            {
                add.Show();
                Application.DoEvents();
                Set(add, "sid", "2");
                Set(add, "Epath", "Test" + item);
                Field<TextBox>(add, "txtTreeId").Text = "玩具\\车";
                Field<TextBox>(add, "txtPrd_CName").Text = "测试车";
                Assert.Equal(1, Answering(DialogResult.OK, () => Run(add, "btnSave_Click", add, EventArgs.Empty)));

                Field<TextBox>(add, "txtPrd_itemNO").Text = item;
                foreach (string name in new[] { item + "-a.jpg", item + "-b.jpg" })
                    Field<ListBox>(add, "listBox1").Items.Add(Path.Combine(source, name));
                Answering(DialogResult.OK, () => Run(add, "btnSave_Click", add, EventArgs.Empty));
                Assert.Equal(DialogResult.OK, add.DialogResult);
            }
            Assert.True(File.Exists(Path.Combine(folder, item + "-a.jpg")));
            Assert.True(File.Exists(Path.Combine(folder, item + "-b.jpg")));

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
                Assert.Equal(2, (int)row["TreeId"]);
                Assert.Equal(item + "-a.jpg," + item + "-b.jpg", row["PictureName"]);
                Assert.Equal("Picture\\Test" + item + item + "-a.jpg,", row["PictureName2"]);

                using (var edit = new Addproduct(2, Convert.ToInt32(row["Prd_ID"])))
                {
                    edit.Show();
                    Application.DoEvents();
                    Assert.Equal("测试车", Field<TextBox>(edit, "txtPrd_CName").Text);
                    Field<TextBox>(edit, "txtPrd_CName").Text = "测试车二";
                    Answering(DialogResult.OK, () => Run(edit, "btnSave_Click", edit, EventArgs.Empty));
                    Assert.Equal(DialogResult.OK, edit.DialogResult);
                }
                Run(view, "getdate");
                Run(view, "tsbPictrueMode_Click", view, EventArgs.Empty);
                Assert.Equal("测试车二", Field<DataTable>(view, "dser").Rows[0]["Prd_CName"]);
                var pane = Field<FotoVision.PhotosPane>(view, "photosPane");
                Panel cell = Field<FlowLayoutPanel>(pane, "thumbnails").Controls.Cast<Panel>().Single();
                Assert.Equal(item, cell.Controls.OfType<Label>().Single().Text);
                Assert.Equal(new Size(40, 30), cell.Controls.OfType<PictureBox>().Single().Image.Size);
                Run(cell, "OnDoubleClick", EventArgs.Empty);
                Assert.Equal(FotoVision.PhotosMode.PhotoShow, pane.Mode);
                Assert.Same(cell.Controls.OfType<PictureBox>().Single().Image, Field<PictureBox>(pane, "photo").Image);
                Run(view, "tsbRecordMode_Click", view, EventArgs.Empty);
                Assert.True(Field<DataGridView>(view, "dataGridView1").Visible);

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
            if (Directory.Exists(folder)) Directory.Delete(folder, true);
        }
    }

    [Fact]
    public void ExcelExport_WritesTheSelectedProductsToTheReportFile()
    {
        string here = Environment.CurrentDirectory;
        string report = Path.Combine(Application.StartupPath, "C:", "report.xls");
        try
        {
            Environment.CurrentDirectory = Application.StartupPath;
            using (var export = new FenreRex.ExportFile.ExportExcel("1,2", "产品")) export.Export();
            string workbook = File.ReadAllText(report);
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
