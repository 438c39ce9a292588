namespace Catalog
{
    partial class ZoomImage
    {
        private void InitializeComponent()
        {
            this.pictureBox_zoom = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_zoom)).BeginInit();
            this.SuspendLayout();
            // 
            // pictureBox_zoom
            // 
            this.pictureBox_zoom.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pictureBox_zoom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            // 
            // ZoomImage
            // 
            this.ClientSize = new System.Drawing.Size(600, 500);
            this.Controls.Add(this.pictureBox_zoom);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Корпус";
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_zoom)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.PictureBox pictureBox_zoom;
    }
}
