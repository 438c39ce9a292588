namespace Catalog
{
    partial class SettingsWnd
    {
        private void InitializeComponent()
        {
            this.label_site = new System.Windows.Forms.Label();
            this.comboBox_site = new System.Windows.Forms.ComboBox();
            this.label_server = new System.Windows.Forms.Label();
            this.textBox_server = new System.Windows.Forms.TextBox();
            this.label_database = new System.Windows.Forms.Label();
            this.textBox_database = new System.Windows.Forms.TextBox();
            this.label_user = new System.Windows.Forms.Label();
            this.textBox_user = new System.Windows.Forms.TextBox();
            this.label_password = new System.Windows.Forms.Label();
            this.textBox_password = new System.Windows.Forms.TextBox();
            this.button_ok = new System.Windows.Forms.Button();
            this.button_cancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // label_site
            // 
            this.label_site.AutoSize = true;
            this.label_site.Location = new System.Drawing.Point(12, 15);
            this.label_site.Text = "Поиск даташитов:";
            // 
            // comboBox_site
            // 
            this.comboBox_site.Location = new System.Drawing.Point(120, 12);
            this.comboBox_site.Size = new System.Drawing.Size(180, 20);
            this.comboBox_site.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBox_site.Items.AddRange(new object[] {"Google", "alldatasheet", "Yandex"});
            // 
            // label_server
            // 
            this.label_server.AutoSize = true;
            this.label_server.Location = new System.Drawing.Point(12, 43);
            this.label_server.Text = "Сервер БД:";
            // 
            // textBox_server
            // 
            this.textBox_server.Location = new System.Drawing.Point(120, 40);
            this.textBox_server.Size = new System.Drawing.Size(180, 20);
            // 
            // label_database
            // 
            this.label_database.AutoSize = true;
            this.label_database.Location = new System.Drawing.Point(12, 71);
            this.label_database.Text = "База данных:";
            // 
            // textBox_database
            // 
            this.textBox_database.Location = new System.Drawing.Point(120, 68);
            this.textBox_database.Size = new System.Drawing.Size(180, 20);
            // 
            // label_user
            // 
            this.label_user.AutoSize = true;
            this.label_user.Location = new System.Drawing.Point(12, 99);
            this.label_user.Text = "Пользователь:";
            // 
            // textBox_user
            // 
            this.textBox_user.Location = new System.Drawing.Point(120, 96);
            this.textBox_user.Size = new System.Drawing.Size(180, 20);
            // 
            // label_password
            // 
            this.label_password.AutoSize = true;
            this.label_password.Location = new System.Drawing.Point(12, 127);
            this.label_password.Text = "Пароль:";
            // 
            // textBox_password
            // 
            this.textBox_password.Location = new System.Drawing.Point(120, 124);
            this.textBox_password.Size = new System.Drawing.Size(180, 20);
            this.textBox_password.UseSystemPasswordChar = true;
            // 
            // button_ok
            // 
            this.button_ok.Location = new System.Drawing.Point(144, 155);
            this.button_ok.Size = new System.Drawing.Size(75, 23);
            this.button_ok.Text = "Сохранить";
            this.button_ok.Click += new System.EventHandler(this.button_ok_Click);
            // 
            // button_cancel
            // 
            this.button_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.button_cancel.Location = new System.Drawing.Point(225, 155);
            this.button_cancel.Size = new System.Drawing.Size(75, 23);
            this.button_cancel.Text = "Отмена";
            // 
            // SettingsWnd
            // 
            this.CancelButton = this.button_cancel;
            this.ClientSize = new System.Drawing.Size(312, 190);
            this.Controls.Add(this.label_site);
            this.Controls.Add(this.comboBox_site);
            this.Controls.Add(this.label_server);
            this.Controls.Add(this.textBox_server);
            this.Controls.Add(this.label_database);
            this.Controls.Add(this.textBox_database);
            this.Controls.Add(this.label_user);
            this.Controls.Add(this.textBox_user);
            this.Controls.Add(this.label_password);
            this.Controls.Add(this.textBox_password);
            this.Controls.Add(this.button_ok);
            this.Controls.Add(this.button_cancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Настройки";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Label label_site;
        private System.Windows.Forms.ComboBox comboBox_site;
        private System.Windows.Forms.Label label_server;
        private System.Windows.Forms.TextBox textBox_server;
        private System.Windows.Forms.Label label_database;
        private System.Windows.Forms.TextBox textBox_database;
        private System.Windows.Forms.Label label_user;
        private System.Windows.Forms.TextBox textBox_user;
        private System.Windows.Forms.Label label_password;
        private System.Windows.Forms.TextBox textBox_password;
        private System.Windows.Forms.Button button_ok;
        private System.Windows.Forms.Button button_cancel;
    }
}
