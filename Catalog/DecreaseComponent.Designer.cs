namespace Catalog
{
    partial class DecreaseComponent
    {
        private void InitializeComponent()
        {
            this.label_element = new System.Windows.Forms.Label();
            this.label_count = new System.Windows.Forms.Label();
            this.textBox_count = new System.Windows.Forms.TextBox();
            this.button_ok = new System.Windows.Forms.Button();
            this.button_cancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // label_element
            // 
            this.label_element.AutoSize = true;
            this.label_element.Location = new System.Drawing.Point(12, 12);
            // 
            // label_count
            // 
            this.label_count.AutoSize = true;
            this.label_count.Location = new System.Drawing.Point(12, 43);
            this.label_count.Text = "Количество:";
            // 
            // textBox_count
            // 
            this.textBox_count.Location = new System.Drawing.Point(100, 40);
            this.textBox_count.Size = new System.Drawing.Size(80, 20);
            // 
            // button_ok
            // 
            this.button_ok.Location = new System.Drawing.Point(116, 75);
            this.button_ok.Size = new System.Drawing.Size(75, 23);
            this.button_ok.Text = "Выдать";
            this.button_ok.Click += new System.EventHandler(this.button_ok_Click);
            // 
            // button_cancel
            // 
            this.button_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.button_cancel.Location = new System.Drawing.Point(197, 75);
            this.button_cancel.Size = new System.Drawing.Size(75, 23);
            this.button_cancel.Text = "Отмена";
            // 
            // DecreaseComponent
            // 
            this.AcceptButton = this.button_ok;
            this.CancelButton = this.button_cancel;
            this.ClientSize = new System.Drawing.Size(284, 110);
            this.Controls.Add(this.label_element);
            this.Controls.Add(this.label_count);
            this.Controls.Add(this.textBox_count);
            this.Controls.Add(this.button_ok);
            this.Controls.Add(this.button_cancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Выдача";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        protected System.Windows.Forms.Label label_element;
        protected System.Windows.Forms.Label label_count;
        protected System.Windows.Forms.TextBox textBox_count;
        protected System.Windows.Forms.Button button_ok;
        protected System.Windows.Forms.Button button_cancel;
    }
}
