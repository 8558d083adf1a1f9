/*
 * Publishes two new products to a CD output folder by calling CDFrm's private publish handler,
 * first without music and then with one track, and checks the files it writes. The pictures are
 * real 400×300 JPEGs under the startup folder, and the products point at them through PicturePath
 * and PictureName. The finally block deletes the products and both folders, whether or not an
 * assertion failed.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;
using FenreRex.CD;
using Xunit;
using static ScreenTests;

// Publishing the product catalogue to a CD folder through CDFrm's own code.
public class CatalogueTests
{
    [Fact]
    public void Publish_WritesTheTwoProductsAndTheirThumbnails_AndNeedsMusic()
    {
        string tag = Unique("");
        // The pictures go under the startup folder because the products store PicturePath relative
        // to it, as the "Picture\\Cd..." value added below shows.
        string pictures = Path.Combine(Application.StartupPath, "Picture", "Cd" + tag);
        string output = Path.Combine(Path.GetTempPath(), "cd-" + tag);
        Directory.CreateDirectory(pictures);
        Directory.CreateDirectory(output);
        // Each id stays 0 until Product.Add returns, and the cleanup deletes only ids above 0, so
        // a failure between the two adds removes just the product that exists.
        var ids = new int[2];
        try
        {
            for (int i = 0; i < 2; i++)
            {
                using (var picture = new Bitmap(400, 300)) picture.Save(Path.Combine(pictures, "p" + i + ".jpg"), System.Drawing.Imaging.ImageFormat.Jpeg);
                ids[i] = FenreRex.BLL.Product.Add(new Hashtable { ["Prd_ItemNo"] = "CD" + tag + i, ["Prd_CName"] = "光盘产品" + i, ["TreeId"] = "2",
                    ["PicturePath"] = "Picture\\Cd" + tag, ["PictureName"] = "p" + i + ".jpg" });
            }
            // The music file sits beside the output folder, not inside it, so a copy under
            // output\music shows the publish copied it; the intro reuses the first picture.
            string music = Path.Combine(output, "..", "song-" + tag + ".mp3"), intro = Path.Combine(pictures, "p0.jpg");
            File.WriteAllBytes(music, new byte[] { 1, 2, 3 });

            using (var cd = new CDFrm(string.Join(",", ids)))
            {
                cd.Show();
                Application.DoEvents();
                Field<TextBox>(cd, "txtTitle").Text = "产品目录";
                Field<TextBox>(cd, "txtOutputPath").Text = output;
                Field<DataTable>(cd, "dtCoIntroduce").Rows.Add(1, "公司", intro);
                // With a company intro but no music row, publishing is refused with one prompt,
                // answered OK.
                Assert.Equal(1, Answering(DialogResult.OK, () => Run(cd, "PublishBtn_Click", cd, EventArgs.Empty)));

                Field<DataTable>(cd, "dtMusic").Rows.Add(1, "歌", music);
                string done = Path.Combine(output, "XML", "img.xml");
                // With music added, the run is expected to raise one prompt, answered Cancel;
                // WaitUntil then waits for img.xml and for the progress bar to be back at 0 of
                // 100, so the checks below don't read a half-written folder.
                Assert.Equal(1, Answering(DialogResult.Cancel, () =>
                {
                    Run(cd, "PublishBtn_Click", cd, EventArgs.Empty);
                    WaitUntil(() => File.Exists(done) && Field<ProgressBar>(cd, "progressBar1") is ProgressBar bar && bar.Value == 0 && bar.Maximum == 100, 20);
                }));
            }

            var img = new XmlDocument();
            img.Load(Path.Combine(output, "XML", "img.xml"));
            var files = img.SelectNodes("/imgs/pic").Cast<XmlElement>().Select(e => e.GetAttribute("picFile")).ToArray();
            // The paths are sorted first because the order of the pic elements isn't under test;
            // they use forward slashes while PicturePath holds a backslash.
            Assert.Equal(new[] { "Picture/Cd" + tag + "/p0.jpg", "Picture/Cd" + tag + "/p1.jpg" }, files.OrderBy(f => f).ToArray());
            foreach (string name in new[] { "p0.jpg", "p1.jpg" })
            {
                string thumb = Path.Combine(output, "images", "thumbs", "Picture", "Cd" + tag, name);
                Assert.True(File.Exists(thumb), thumb);
                // The 400×300 source is 4:3, so a thumbnail 100 wide is 75 high.
                using (var t = Image.FromFile(thumb)) Assert.Equal(new Size(100, 75), t.Size);
            }
            Assert.True(File.Exists(Path.Combine(output, "music", "song-" + tag + ".mp3")));
            Assert.True(File.Exists(Path.Combine(output, "fscommand", "title.txt")));
        }
        finally
        {
            foreach (int id in ids) if (id > 0) FenreRex.BLL.Product.delProduct(id.ToString());
            Directory.Delete(pictures, true);
            Directory.Delete(output, true);
        }
    }
}
