/*
 * Runs WebSiteFrm's export handlers against the web site's database and FTP server, then checks
 * the rows and files that arrive. Each test creates its own products, pictures and folders under a
 * Unique tag, opens the form through InWebSiteFrm, and drives it with Answering and WaitUntil
 * until the export button is enabled again. Tests that provoke failures clear the import log
 * first, wait for its error marker, remove the cause, and then check that the form's
 * self-restarted export finishes without duplicate rows. Cleanup in finally deletes the local
 * products, the tagged web rows and the temp folders.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Windows.Forms;
using FenreRex;
using Xunit;
using static ScreenTests;

// Exporting products to the web site through WebSiteFrm's own code: the rows go to the web site's
// database (the stand-in's second database), the pictures to its FTP server (build/ftp-server.sh);
// pictures only; the check that every category is on the web site.
public class WebExportTests
{
    // One FTP command on the web site's upload folder for the export tagged tag (WebSiteFrm's ftpRootDir).
    static string Ftp(string tag, string path, string method)
    {
        // The tag makes the folder Web<tag> under the upload root, matching the Picture\Web<tag>
        // path the products are given.
        var request = (FtpWebRequest)WebRequest.Create("ftp://127.0.0.1/mpcs/Files/ProductFile/Web" + tag + "/" + path);
        request.Method = method;
        request.Credentials = new NetworkCredential("standin", "standin");
        // The response body is the listing text for ListDirectory, and empty for the make and
        // remove directory commands.
        using (var reader = new StreamReader(request.GetResponse().GetResponseStream())) return reader.ReadToEnd();
    }

    // The files uploaded into that folder, by name.
    static string[] Uploaded(string tag) => Ftp(tag, "", WebRequestMethods.Ftp.ListDirectory)
        .Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries).Select(Path.GetFileName).OrderBy(f => f).ToArray();

    [Fact]
    public void Export_OfTwoProducts_ReachesTheWebDatabaseAndTheFtpFolder_AndPicturesOnlyWritesNoRows()
    {
        // An empty prefix leaves six hex digits, which tag item numbers, picture folders and web
        // rows so parallel or leftover data is not matched.
        string tag = Unique("");
        string pictures = Path.Combine(Application.StartupPath, "Picture", "Web" + tag);
        string local = Path.Combine(Path.GetTempPath(), "web-" + tag), picturesOnly = local + "-pictures";
        Directory.CreateDirectory(pictures);
        Directory.CreateDirectory(local);
        Directory.CreateDirectory(picturesOnly);
        // Each entry stays 0 until Add returns, so finally deletes only the products that were
        // actually created.
        var ids = new int[2];
        try
        {
            for (int i = 0; i < 2; i++)
            {
                // A 300×200 JPEG per product, named w0.jpg and w1.jpg, which the export copies and
                // shrinks into a _small file.
                using (var picture = new Bitmap(300, 200)) picture.Save(Path.Combine(pictures, "w" + i + ".jpg"), System.Drawing.Imaging.ImageFormat.Jpeg);
                // TreeId "2" is the category that the web row's SoftZlbh is expected to carry.
                ids[i] = FenreRex.BLL.Product.Add(new Hashtable { ["Prd_ItemNo"] = "W" + tag + i, ["Prd_CName"] = "网站产品" + i, ["TreeId"] = "2",
                    ["PicturePath"] = "Picture\\Web" + tag, ["PictureName"] = "w" + i + ".jpg", ["Price2"] = "3.5" });
            }
            // Reads the web rows whose number starts with W<tag>, ordered by number, so the
            // assertions see only this test's products.
            DataTable WebRows()
            {
                using (var c = new SqlConnection(DataAccess.websiteConnstr))
                using (var select = new SqlCommand("SELECT number, name, SoftZlbh, smallimageurl FROM product WHERE number LIKE @n ORDER BY number", c))
                {
                    select.Parameters.AddWithValue("@n", "W" + tag + "%");
                    var found = new DataTable();
                    // SqlDataAdapter.Fill opens and closes the connection itself.
                    new SqlDataAdapter(select).Fill(found);
                    return found;
                }
            }
            // The form gets both product IDs as one comma-separated string, for example "41,42".
            InWebSiteFrm(string.Join(",", ids), web =>
            {
                // Each export waits up to 60 seconds for toWebSiteBtn to be enabled again, and
                // must show exactly one message box.
                void Export(string folder, string button) => Assert.Equal(1, Answering(DialogResult.OK, () =>
                {
                    Field<TextBox>(web, "txtFold").Text = folder;
                    Run(web, button, web, EventArgs.Empty);
                    WaitUntil(() => Field<Button>(web, "toWebSiteBtn").Enabled, 60);
                }));
                // Pictures only, even with the data-only box checked.
                Field<CheckBox>(web, "checkDataOnly").Checked = true;
                Export(picturesOnly, "button2_Click");
                // The pictures-only run copies both the picture and its _small version into a
                // Web<tag> folder under the chosen folder.
                Assert.True(File.Exists(Path.Combine(picturesOnly, "Web" + tag, "w1.jpg")));
                Assert.True(File.Exists(Path.Combine(picturesOnly, "Web" + tag, "w1_small.jpg")));
                // Despite checkDataOnly, the pictures-only run adds no rows to the web database.
                Assert.Empty(WebRows().Rows.Cast<DataRow>());
                Field<CheckBox>(web, "checkDataOnly").Checked = false;
                Export(local, "toWebSiteBtn_Click");
            });

            DataTable rows = WebRows();
            // The rows are ordered by number, so W<tag>0 comes before W<tag>1.
            Assert.Equal(new object[] { "W" + tag + "0", "W" + tag + "1" }, rows.Rows.Cast<DataRow>().Select(r => r["number"]).ToArray());
            Assert.Equal("网站产品0", rows.Rows[0]["name"]);
            Assert.Equal("2", rows.Rows[0]["SoftZlbh"]);
            // Both pictures and both small versions reach the FTP folder, in sorted order.
            Assert.Equal(new[] { "w0.jpg", "w0_small.jpg", "w1.jpg", "w1_small.jpg" }, Uploaded(tag));
        }
        finally
        {
            // IDs left at 0 mark products that Add never created.
            foreach (int id in ids) if (id > 0) FenreRex.BLL.Product.delProduct(id.ToString());
            // Tagged web rows are deleted by number prefix, since the export's row IDs are not
            // known here.
            using (var c = new SqlConnection(DataAccess.websiteConnstr))
            using (var delete = new SqlCommand("DELETE FROM product WHERE number LIKE @n", c))
            {
                delete.Parameters.AddWithValue("@n", "W" + tag + "%");
                c.Open();
                delete.ExecuteNonQuery();
            }
            Directory.Delete(pictures, true);
            Directory.Delete(local, true);
            Directory.Delete(picturesOnly, true);
        }
    }

    [Fact]
    public void PicturesOnly_RestartedAfterAFailedPicture_StillWritesNoRows()
    {
        string tag = Unique("");
        // The picture starts as plain text so that reading it as an image fails on the first pass.
        string pictures = Path.Combine(Application.StartupPath, "Picture", "Web" + tag), picture = Path.Combine(pictures, "w0.jpg");
        // The log is deleted first, so an error marker left by an earlier test cannot satisfy the
        // wait below.
        string picturesOnly = Path.Combine(Path.GetTempPath(), "web-" + tag + "-pictures"), log = Path.Combine(Application.StartupPath, "ImportLog.txt");
        Directory.CreateDirectory(pictures);
        Directory.CreateDirectory(picturesOnly);
        File.WriteAllText(picture, "not a picture yet");
        File.Delete(log);
        int id = FenreRex.BLL.Product.Add(new Hashtable { ["Prd_ItemNo"] = "W" + tag, ["Prd_CName"] = "网站产品", ["TreeId"] = "2",
            ["PicturePath"] = "Picture\\Web" + tag, ["PictureName"] = "w0.jpg" });
        try
        {
            InWebSiteFrm(id.ToString(), web =>
            {
                // Only one message box appears across the failed pass and its restart.
                Assert.Equal(1, Answering(DialogResult.OK, () =>
                {
                    Field<TextBox>(web, "txtFold").Text = picturesOnly;
                    Run(web, "button2_Click", web, EventArgs.Empty);
                    // The export restarts itself after the failed picture; once the picture can be read it ends.
                    WaitUntil(() => File.Exists(log) && File.ReadAllText(log).Contains("发生错误"), 20);
                    // Replacing the text with a real JPEG lets the next restarted pass read the
                    // picture and finish.
                    using (var readable = new Bitmap(300, 200)) readable.Save(picture, System.Drawing.Imaging.ImageFormat.Jpeg);
                    WaitUntil(() => Field<Button>(web, "toWebSiteBtn").Enabled, 30);
                }));
            });
            // The small version exists only once a pass has read the real picture.
            Assert.True(File.Exists(Path.Combine(picturesOnly, "Web" + tag, "w0_small.jpg")));
            using (var c = new SqlConnection(DataAccess.websiteConnstr))
            using (var count = new SqlCommand("SELECT COUNT(*) FROM product WHERE number = @n", c))
            {
                count.Parameters.AddWithValue("@n", "W" + tag);
                c.Open();
                // The restart after the failure still adds no web row for a pictures-only export.
                Assert.Equal(0, Convert.ToInt32(count.ExecuteScalar()));
            }
        }
        finally
        {
            FenreRex.BLL.Product.delProduct(id.ToString());
            Directory.Delete(pictures, true);
            Directory.Delete(picturesOnly, true);
        }
    }

    // A full export that fails in the data step (the web site's product table is away for a while),
    // then at its first upload (a folder stands where the picture goes), restarts itself each time
    // and ends with both files uploaded and the row written once.
    [Fact]
    public void Export_RestartedAfterAFailedRowAndAFailedUpload_UploadsEveryFile_AndWritesTheRowOnce()
    {
        string tag = Unique("");
        string pictures = Path.Combine(Application.StartupPath, "Picture", "Web" + tag), local = Path.Combine(Path.GetTempPath(), "web-" + tag);
        string log = Path.Combine(Application.StartupPath, "ImportLog.txt");
        Directory.CreateDirectory(pictures);
        Directory.CreateDirectory(local);
        File.Delete(log);
        using (var picture = new Bitmap(300, 200)) picture.Save(Path.Combine(pictures, "w0.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg);
        int id = FenreRex.BLL.Product.Add(new Hashtable { ["Prd_ItemNo"] = "W" + tag, ["Prd_CName"] = "网站产品", ["TreeId"] = "2",
            ["PicturePath"] = "Picture\\Web" + tag, ["PictureName"] = "w0.jpg" });
        // Runs one SQL statement on the web database and returns the first column of the first
        // row. @n is always bound to the tag's item number, whether or not the statement uses it.
        object Web(string sql)
        {
            using (var c = new SqlConnection(DataAccess.websiteConnstr))
            using (var command = new SqlCommand(sql, c))
            {
                command.Parameters.AddWithValue("@n", "W" + tag);
                c.Open();
                return command.ExecuteScalar();
            }
        }
        try
        {
            // The upload folder is made first so that a directory can be put where w0.jpg will be
            // uploaded.
            Ftp(tag, "", WebRequestMethods.Ftp.MakeDirectory);
            // A directory named w0.jpg makes the first upload of that file fail.
            Ftp(tag, "w0.jpg", WebRequestMethods.Ftp.MakeDirectory);
            // Renaming the product table away makes the data step fail first.
            Web("RENAME TABLE product TO product_away");
            InWebSiteFrm(id.ToString(), web => Answering(DialogResult.OK, () =>
            {
                Field<TextBox>(web, "txtFold").Text = local;
                Run(web, "toWebSiteBtn_Click", web, EventArgs.Empty);
                WaitUntil(() => File.Exists(log) && File.ReadAllText(log).Contains("发生错误"), 20);
                // The table is back once the data failure is logged, so the next restart can write
                // the row.
                Web("RENAME TABLE product_away TO product");
                // Keeps only the log text after the last occurrence of the step-finished marker,
                // so an error counts only when it was logged during uploading.
                string Uploading() => File.ReadAllText(log).Split(new[] { "完成:导" }, StringSplitOptions.None).Last();
                WaitUntil(() => File.ReadAllText(log).Contains("完成:导") && Uploading().Contains("发生错误"), 20);
                // Removing the blocking directory lets the next restart upload w0.jpg.
                Ftp(tag, "w0.jpg", WebRequestMethods.Ftp.RemoveDirectory);
                WaitUntil(() => Field<Button>(web, "toWebSiteBtn").Enabled, 30);
            }));
            Assert.Equal(new[] { "w0.jpg", "w0_small.jpg" }, Uploaded(tag));
            // Exactly one row shows the restarts did not insert the product twice.
            Assert.Equal(1, Convert.ToInt32(Web("SELECT COUNT(*) FROM product WHERE number = @n")));
        }
        finally
        {
            // If the test failed before renaming the table back, it is restored here so later
            // tests find product.
            if (Web("SELECT COUNT(*) FROM information_schema.tables WHERE table_name = 'product_away'").ToString() != "0") Web("RENAME TABLE product_away TO product");
            FenreRex.BLL.Product.delProduct(id.ToString());
            Web("DELETE FROM product WHERE number = @n");
            Directory.Delete(pictures, true);
            Directory.Delete(local, true);
        }
    }

    [Fact]
    public void CategoryCheck_ListsALocalCategoryTheWebSiteLacks_AndTheExportWaitsForIt()
    {
        string name = Unique("网站缺");
        // A new top-level category that exists only in the local database.
        FenreRex.BLL.ProductSort.Node_Add("0", name, "Missing");
        // Its ID is looked up by its unique name in the tree's rows.
        string id = FenreRex.BLL.Product.BindTree2().Rows.Cast<DataRow>().Single(r => (string)r["sortName"] == name)["id"].ToString();
        string log = Path.Combine(Application.StartupPath, "err.txt");
        string here = Environment.CurrentDirectory;
        try
        {
            // The program starts from its own folder, where its Notepad stand-in is.
            Environment.CurrentDirectory = Application.StartupPath;
            InWebSiteFrm("1", web =>
            {
                Run(web, "sortCheckBtn_Click", web, EventArgs.Empty);
                // The check writes err.txt, naming the missing category together with its ID.
                Assert.Contains(name + "(编号" + id + ")", File.ReadAllText(log));
                // The check opens its log in Notepad.
                Assert.Equal(0, Shell("timeout 30 xdotool search --sync --name 'err.txt - Notepad'"));

                Field<TextBox>(web, "txtFold").Text = Path.GetTempPath();
                // With a category missing, the export shows one message box and gives the button
                // back instead of exporting.
                Assert.Equal(1, Answering(DialogResult.OK, () => Run(web, "toWebSiteBtn_Click", web, EventArgs.Empty)));
                Assert.True(Field<Button>(web, "toWebSiteBtn").Enabled);
            });
        }
        finally
        {
            // Restoring the working directory keeps later tests' relative paths as they were.
            Environment.CurrentDirectory = here;
            // Closes the Notepad window the check opened, so it does not stay open for later
            // tests.
            Shell("pkill -f 'notepad.exe '");
            FenreRex.BLL.ProductSort.Node_Del(id);
            File.Delete(log);
        }
    }

    // As the program opens it: logged in, a screen of the main window (ViewProduct passes its MdiParent).
    static void InWebSiteFrm(string ids, Action<WebSiteFrm> use)
    {
        // Logs in as sys first so the export has a current operator, as it does after the login
        // screen.
        Assert.True(new FenreRex.DAL.Operator("sys", "admin").login());
        using (var main = new Main())
        using (var web = new WebSiteFrm(ids) { MdiParent = main })
        {
            main.Show();
            web.Show();
            Application.DoEvents();
            use(web);
        }
    }

    static int Shell(string command)
    {
        // The command is wrapped in double quotes for sh -c, so it may contain single quotes but
        // no double quotes of its own.
        using (var process = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("sh", "-c \"" + command + "\"") { UseShellExecute = false }))
        {
            process.WaitForExit();
            return process.ExitCode;
        }
    }
}
