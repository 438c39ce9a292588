namespace Catalog
{
    partial class Corpusa
    {
        private void InitializeComponent()
        {
            this.listBox_korpus = new System.Windows.Forms.ListBox();
            this.pictureBox_korpus = new System.Windows.Forms.PictureBox();
            this.label_name = new System.Windows.Forms.Label();
            this.textBox_name = new System.Windows.Forms.TextBox();
            this.button_image = new System.Windows.Forms.Button();
            this.button_add = new System.Windows.Forms.Button();
            this.button_change = new System.Windows.Forms.Button();
            this.button_delete = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_korpus)).BeginInit();
            this.SuspendLayout();
            // 
            // listBox_korpus
            // 
            this.listBox_korpus.Location = new System.Drawing.Point(12, 12);
            this.listBox_korpus.Size = new System.Drawing.Size(180, 238);
            this.listBox_korpus.SelectedIndexChanged += new System.EventHandler(this.listBox_korpus_SelectedIndexChanged);
            // 
            // pictureBox_korpus
            // 
            this.pictureBox_korpus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pictureBox_korpus.Location = new System.Drawing.Point(204, 12);
            this.pictureBox_korpus.Size = new System.Drawing.Size(222, 130);
            this.pictureBox_korpus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            // 
            // label_name
            // 
            this.label_name.AutoSize = true;
            this.label_name.Location = new System.Drawing.Point(204, 152);
            this.label_name.Text = "Название:";
            // 
            // textBox_name
            // 
            this.textBox_name.Location = new System.Drawing.Point(204, 170);
            this.textBox_name.Size = new System.Drawing.Size(222, 20);
            // 
            // button_image
            // 
            this.button_image.Location = new System.Drawing.Point(204, 196);
            this.button_image.Size = new System.Drawing.Size(222, 23);
            this.button_image.Text = "Картинка...";
            this.button_image.Click += new System.EventHandler(this.button_image_Click);
            // 
            // button_add
            // 
            this.button_add.Location = new System.Drawing.Point(204, 227);
            this.button_add.Size = new System.Drawing.Size(72, 23);
            this.button_add.Text = "Добавить";
            this.button_add.Click += new System.EventHandler(this.button_add_Click);
            // 
            // button_change
            // 
            this.button_change.Location = new System.Drawing.Point(279, 227);
            this.button_change.Size = new System.Drawing.Size(72, 23);
            this.button_change.Text = "Изменить";
            this.button_change.Click += new System.EventHandler(this.button_change_Click);
            // 
            // button_delete
            // 
            this.button_delete.Location = new System.Drawing.Point(354, 227);
            this.button_delete.Size = new System.Drawing.Size(72, 23);
            this.button_delete.Text = "Удалить";
            this.button_delete.Click += new System.EventHandler(this.button_delete_Click);
            // 
            // Corpusa
            // 
            this.ClientSize = new System.Drawing.Size(438, 262);
            this.Controls.Add(this.listBox_korpus);
            this.Controls.Add(this.pictureBox_korpus);
            this.Controls.Add(this.label_name);
            this.Controls.Add(this.textBox_name);
            this.Controls.Add(this.button_image);
            this.Controls.Add(this.button_add);
            this.Controls.Add(this.button_change);
            this.Controls.Add(this.button_delete);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Корпуса";
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_korpus)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.ListBox listBox_korpus;
        private System.Windows.Forms.PictureBox pictureBox_korpus;
        private System.Windows.Forms.Label label_name;
        private System.Windows.Forms.TextBox textBox_name;
        private System.Windows.Forms.Button button_image;
        private System.Windows.Forms.Button button_add;
        private System.Windows.Forms.Button button_change;
        private System.Windows.Forms.Button button_delete;
    }
}
