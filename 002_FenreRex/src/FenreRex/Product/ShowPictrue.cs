/*
 * ShowPictrue is a picture window: the constructor stores an image path, the Load handler sizes
 * the form to the image and shows it, and a double-click closes the form.
 */
using System;
using System.IO;
using System.Drawing;
using System.Windows.Forms;

namespace FenreRex.Product
{
    /// <summary>
    /// 图片显示窗体。
    /// </summary>
    public class ShowPictrue : System.Windows.Forms.Form
    {
        private System.Windows.Forms.PictureBox pictureBox1;
        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #region Windows 窗体设计器生成的代码
        /// <summary>
        /// 设计器支持所需的方法 - 不要使用代码编辑器修改
        /// 此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ShowPictrue));
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // pictureBox1
            // 
            this.pictureBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pictureBox1.Location = new System.Drawing.Point(0, 0);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(292, 266);
            this.pictureBox1.TabIndex = 0;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.DoubleClick += new System.EventHandler(this.pictureBox1_DoubleClick);
            // 
            // ShowPictrue
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(292, 266);
            this.Controls.Add(this.pictureBox1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ShowPictrue";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Load += new System.EventHandler(this.ShowPictrue_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion

        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        public string path = "";
        public ShowPictrue(string imgpath)
        {
            // path is set before InitializeComponent and is read later by the Load handler.
            path = imgpath;
            //
            // Windows 窗体设计器支持所必需的
            //
            InitializeComponent();
        }

        private void ShowPictrue_Load(object sender, System.EventArgs e)
        {
            try
            {
                // A missing file leaves the picture box empty and raises no error.
                if (System.IO.File.Exists(path))
                {
                    // Backslashes become the platform's separator so Windows-style paths also
                    // resolve elsewhere; the image is opened here only to read its size, and the
                    // picture box loads it again through ImageLocation.
                    Image img = Image.FromFile(path.Replace('\\', Path.DirectorySeparatorChar));
                    this.Width = img.Width;
                    this.Height = img.Height;
                    pictureBox1.ImageLocation = path.Replace('\\', Path.DirectorySeparatorChar);
                }
            }
            catch
            {
                // Any failure while opening or sizing falls back to err.jpg in the Picture folder
                // beside the executable.
                pictureBox1.ImageLocation = Path.Combine(Application.StartupPath, "Picture", "err.jpg");
            }
        }
        private void pictureBox1_DoubleClick(object sender, System.EventArgs e)
        {
            this.Close();
        }
    }
}
