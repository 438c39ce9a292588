namespace Catalog
{
    partial class AddElement
    {
        private void InitializeComponent()
        {
            this.label_name = new System.Windows.Forms.Label();
            this.textBox_name = new System.Windows.Forms.TextBox();
            this.label_count = new System.Windows.Forms.Label();
            this.textBox_count = new System.Windows.Forms.TextBox();
            this.label_korpus = new System.Windows.Forms.Label();
            this.comboBox_korpus = new System.Windows.Forms.ComboBox();
            this.label_num_cell = new System.Windows.Forms.Label();
            this.textBox_num_cell = new System.Windows.Forms.TextBox();
            this.label_smd = new System.Windows.Forms.Label();
            this.textBox_smd = new System.Windows.Forms.TextBox();
            this.label_porog = new System.Windows.Forms.Label();
            this.textBox_porog = new System.Windows.Forms.TextBox();
            this.label_datasheet = new System.Windows.Forms.Label();
            this.textBox_datasheet = new System.Windows.Forms.TextBox();
            this.label_descript = new System.Windows.Forms.Label();
            this.textBox_descript = new System.Windows.Forms.TextBox();
            this.button_datasheet = new System.Windows.Forms.Button();
            this.button_ok = new System.Windows.Forms.Button();
            this.button_cancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // label_name
            // 
            this.label_name.AutoSize = true;
            this.label_name.Location = new System.Drawing.Point(12, 15);
            this.label_name.Text = "Название:";
            // 
            // textBox_name
            // 
            this.textBox_name.Location = new System.Drawing.Point(110, 12);
            this.textBox_name.Size = new System.Drawing.Size(240, 20);
            // 
            // label_count
            // 
            this.label_count.AutoSize = true;
            this.label_count.Location = new System.Drawing.Point(12, 43);
            this.label_count.Text = "Количество:";
            // 
            // textBox_count
            // 
            this.textBox_count.Location = new System.Drawing.Point(110, 40);
            this.textBox_count.Size = new System.Drawing.Size(240, 20);
            // 
            // label_korpus
            // 
            this.label_korpus.AutoSize = true;
            this.label_korpus.Location = new System.Drawing.Point(12, 71);
            this.label_korpus.Text = "Корпус:";
            // 
            // comboBox_korpus
            // 
            this.comboBox_korpus.Location = new System.Drawing.Point(110, 68);
            this.comboBox_korpus.Size = new System.Drawing.Size(240, 20);
            this.comboBox_korpus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            // 
            // label_num_cell
            // 
            this.label_num_cell.AutoSize = true;
            this.label_num_cell.Location = new System.Drawing.Point(12, 99);
            this.label_num_cell.Text = "№ ячейки:";
            // 
            // textBox_num_cell
            // 
            this.textBox_num_cell.Location = new System.Drawing.Point(110, 96);
            this.textBox_num_cell.Size = new System.Drawing.Size(240, 20);
            // 
            // label_smd
            // 
            this.label_smd.AutoSize = true;
            this.label_smd.Location = new System.Drawing.Point(12, 127);
            this.label_smd.Text = "SMD код:";
            // 
            // textBox_smd
            // 
            this.textBox_smd.Location = new System.Drawing.Point(110, 124);
            this.textBox_smd.Size = new System.Drawing.Size(240, 20);
            // 
            // label_porog
            // 
            this.label_porog.AutoSize = true;
            this.label_porog.Location = new System.Drawing.Point(12, 155);
            this.label_porog.Text = "Порог заказа:";
            // 
            // textBox_porog
            // 
            this.textBox_porog.Location = new System.Drawing.Point(110, 152);
            this.textBox_porog.Size = new System.Drawing.Size(240, 20);
            // 
            // label_datasheet
            // 
            this.label_datasheet.AutoSize = true;
            this.label_datasheet.Location = new System.Drawing.Point(12, 183);
            this.label_datasheet.Text = "Даташит (PDF):";
            // 
            // textBox_datasheet
            // 
            this.textBox_datasheet.Location = new System.Drawing.Point(110, 180);
            this.textBox_datasheet.Size = new System.Drawing.Size(200, 20);
            this.textBox_datasheet.ReadOnly = true;
            // 
            // label_descript
            // 
            this.label_descript.AutoSize = true;
            this.label_descript.Location = new System.Drawing.Point(12, 211);
            this.label_descript.Text = "Описание:";
            // 
            // textBox_descript
            // 
            this.textBox_descript.Location = new System.Drawing.Point(110, 208);
            this.textBox_descript.Size = new System.Drawing.Size(240, 60);
            this.textBox_descript.Multiline = true;
            // 
            // button_datasheet
            // 
            this.button_datasheet.Location = new System.Drawing.Point(315, 180);
            this.button_datasheet.Size = new System.Drawing.Size(35, 22);
            this.button_datasheet.Text = "...";
            this.button_datasheet.Click += new System.EventHandler(this.button_datasheet_Click);
            // 
            // button_ok
            // 
            this.button_ok.Location = new System.Drawing.Point(194, 280);
            this.button_ok.Size = new System.Drawing.Size(75, 23);
            this.button_ok.Text = "Сохранить";
            this.button_ok.Click += new System.EventHandler(this.button_ok_Click);
            // 
            // button_cancel
            // 
            this.button_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.button_cancel.Location = new System.Drawing.Point(275, 280);
            this.button_cancel.Size = new System.Drawing.Size(75, 23);
            this.button_cancel.Text = "Отмена";
            // 
            // AddElement
            // 
            this.CancelButton = this.button_cancel;
            this.ClientSize = new System.Drawing.Size(362, 315);
            this.Controls.Add(this.label_name);
            this.Controls.Add(this.textBox_name);
            this.Controls.Add(this.label_count);
            this.Controls.Add(this.textBox_count);
            this.Controls.Add(this.label_korpus);
            this.Controls.Add(this.comboBox_korpus);
            this.Controls.Add(this.label_num_cell);
            this.Controls.Add(this.textBox_num_cell);
            this.Controls.Add(this.label_smd);
            this.Controls.Add(this.textBox_smd);
            this.Controls.Add(this.label_porog);
            this.Controls.Add(this.textBox_porog);
            this.Controls.Add(this.label_datasheet);
            this.Controls.Add(this.textBox_datasheet);
            this.Controls.Add(this.label_descript);
            this.Controls.Add(this.textBox_descript);
            this.Controls.Add(this.button_datasheet);
            this.Controls.Add(this.button_ok);
            this.Controls.Add(this.button_cancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Добавить компонент";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        protected System.Windows.Forms.Label label_name;
        protected System.Windows.Forms.TextBox textBox_name;
        protected System.Windows.Forms.Label label_count;
        protected System.Windows.Forms.TextBox textBox_count;
        protected System.Windows.Forms.Label label_korpus;
        protected System.Windows.Forms.ComboBox comboBox_korpus;
        protected System.Windows.Forms.Label label_num_cell;
        protected System.Windows.Forms.TextBox textBox_num_cell;
        protected System.Windows.Forms.Label label_smd;
        protected System.Windows.Forms.TextBox textBox_smd;
        protected System.Windows.Forms.Label label_porog;
        protected System.Windows.Forms.TextBox textBox_porog;
        protected System.Windows.Forms.Label label_datasheet;
        protected System.Windows.Forms.TextBox textBox_datasheet;
        protected System.Windows.Forms.Label label_descript;
        protected System.Windows.Forms.TextBox textBox_descript;
        protected System.Windows.Forms.Button button_datasheet;
        protected System.Windows.Forms.Button button_ok;
        protected System.Windows.Forms.Button button_cancel;
    }
}
