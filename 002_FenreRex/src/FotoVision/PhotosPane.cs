using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using FenreRex.Config;

namespace FotoVision
{
    /// <summary>
    /// The thumbnails pane: one thumbnail a product (its first picture, from
    /// SetInfo.PictureDir\PicturePath\PictureName) with its item number. Double-clicking a
    /// thumbnail raises OpenPhoto; OpenSelectedPhoto shows the selected picture full size, and
    /// double-clicking it raises ClosePhoto.
    /// </summary>
    public class PhotosPane : UserControl
    {
        public delegate void OpenPhotoEventHandler(object sender, EventArgs e);
        public delegate void ClosePhotoEventHandler(object sender, EventArgs e);
        public event OpenPhotoEventHandler OpenPhoto;
        public event ClosePhotoEventHandler ClosePhoto;

        readonly Label caption = new Label { Dock = DockStyle.Top, Height = 20, TextAlign = ContentAlignment.MiddleLeft };
        readonly FlowLayoutPanel thumbnails = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true };
        readonly PictureBox photo = new PictureBox { Dock = DockStyle.Fill, SizeMode = PictureBoxSizeMode.Zoom, Visible = false };
        readonly List<Image> images = new List<Image>();
        Panel selected;
        PhotosMode mode = PhotosMode.Thumbnails;

        public PhotosPane()
        {
            Controls.Add(thumbnails);
            Controls.Add(photo);
            Controls.Add(caption);
            photo.DoubleClick += (s, e) => ClosePhoto?.Invoke(this, EventArgs.Empty);
        }

        public string CaptionText { get { return caption.Text; } set { caption.Text = value; } }
        public bool CropMode { get; set; }
        public bool FullScreen { get; set; }

        public PhotosMode Mode
        {
            get { return mode; }
            set
            {
                mode = value;
                photo.Visible = value == PhotosMode.PhotoShow;
                thumbnails.Visible = !photo.Visible;
            }
        }

        /// <summary>The product whose thumbnail is selected (its Prd_ID), or null.</summary>
        public string SelectedId => selected?.Tag as string;

        public void ClearThumbnails()
        {
            selected = null;
            // Disposed with their picture boxes, so that no box is left holding an image disposed below.
            while (thumbnails.Controls.Count > 0) thumbnails.Controls[0].Dispose();
            photo.Image = null;
            foreach (Image i in images) i.Dispose();
            images.Clear();
            // Thumbnails filled in next are shown, not left behind the emptied picture.
            Mode = PhotosMode.Thumbnails;
        }

        public void UpdateThumbnails(string albumName, DataTable products)
        {
            ClearThumbnails();
            foreach (DataRow row in products.Rows)
            {
                var cell = new Panel { Width = ThumbnailSize.Large + 8, Height = ThumbnailSize.Large + 28, Tag = row["Prd_ID"].ToString() };
                var picture = new PictureBox { Image = Picture(row), SizeMode = PictureBoxSizeMode.Zoom, Bounds = new Rectangle(4, 4, ThumbnailSize.Large, ThumbnailSize.Large) };
                var label = new Label { Text = row["Prd_ItemNo"].ToString(), Bounds = new Rectangle(4, ThumbnailSize.Large + 6, ThumbnailSize.Large, 18), TextAlign = ContentAlignment.MiddleCenter };
                cell.Controls.Add(picture);
                cell.Controls.Add(label);
                foreach (Control c in new Control[] { cell, picture, label })
                {
                    c.Click += (s, e) => Select(cell);
                    c.DoubleClick += (s, e) => { Select(cell); OpenPhoto?.Invoke(this, EventArgs.Empty); };
                }
                thumbnails.Controls.Add(cell);
            }
        }

        public void OpenSelectedPhoto()
        {
            if (selected == null) return;
            photo.Image = ((PictureBox)selected.Controls[0]).Image;
            Mode = PhotosMode.PhotoShow;
        }

        void Select(Panel cell)
        {
            if (selected != null) selected.BackColor = BackColor;
            selected = cell;
            cell.BackColor = SystemColors.Highlight;
        }

        // The first file of the comma list in PictureName, read by ImageAction.Load (through a
        // stream, so that the Windows path resolves here too); no picture, or an unreadable one,
        // gives none.
        Image Picture(DataRow row)
        {
            string name = row["PictureName"].ToString().Split(',')[0].Trim();
            if (name == "") return null;
            string file = SetInfo.PictureDir + "\\" + row["PicturePath"] + "\\" + name;
            try
            {
                Image image = Ellanor.Functions.ImageAction.Load(file);
                images.Add(image);
                return image;
            }
            catch (Exception e) when (e is IOException || e is ArgumentException || e is UnauthorizedAccessException)
            {
                return null;
            }
        }
    }
}
