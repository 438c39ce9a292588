/*
 * Maintains the list of corpus types, each with a name and an optional picture. The list box is
 * bound to the table from GetCorpusa; choosing an item fills the name box and the picture. A
 * picture loaded from a file waits in new_img until Add or Change saves it. Every database change
 * reloads the whole list, which also resets the pending picture. Names are checked for emptiness
 * and for clashes with other rows before any write.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace Catalog
{
    //Справочник корпусов
    public partial class Corpusa : Form
    {
        Sql sql = new Sql();
        Bitmap new_img = null;   //Картинка, выбранная из файла, ещё не сохранённая

        public Corpusa()
        {
            InitializeComponent();
            listBox_korpus.DisplayMember = "name";
            listBox_korpus.ValueMember = "id";
            LoadCorpusa();
        }

        private void LoadCorpusa()
        {
            listBox_korpus.DataSource = sql.GetCorpusa();
            // Called directly with null arguments so that after each reload the name box and
            // picture match the new selection, or are cleared when the list is empty.
            listBox_korpus_SelectedIndexChanged(null, null);
        }

        //Выбор корпуса в списке
        private void listBox_korpus_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Switching items drops any picture chosen for the previous one.
            new_img = null;
            DataRowView row = listBox_korpus.SelectedItem as DataRowView;
            if (row == null)
            {
                textBox_name.Text = "";
                pictureBox_korpus.Image = Resource1.NoImage;
                return;
            }

            textBox_name.Text = row["name"].ToString();
            try
            {
                // A row without a picture holds DBNull, and the byte[] cast throws; the catch
                // shows the placeholder for that case and for unreadable bytes.
                pictureBox_korpus.Image = sql.BytesToImg((byte[])row["img"]);
            }
            catch (Exception) { pictureBox_korpus.Image = Resource1.NoImage; }
        }

        //Выбор картинки корпуса из файла
        private void button_image_Click(object sender, EventArgs e)
        {
            OpenFileDialog dlg = new OpenFileDialog();
            dlg.Filter = "Картинки (*.jpg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif|Все файлы (*.*)|*.*";
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                new_img = new Bitmap(dlg.FileName);
                // Shown at once but not stored until Add or Change.
                pictureBox_korpus.Image = new_img;
            }
        }

        //Есть ли уже другой корпус с таким названием
        private bool IsNameTaken(string name, int id)
        {
            // Rows with the given id are skipped, so an edit may keep its own name. Example:
            // editing id 3 as "SOT-23" finds only row 3, and the name counts as free.
            foreach (DataRow row in sql.GetCorpusByName(name).Rows)
            {
                if ((int)row["id"] != id)
                {
                    MessageBox.Show("Корпус \"" + name + "\" уже есть в справочнике", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Shows the warning itself but still returns the empty string; callers must test for ""
        /// and stop.
        /// </summary>
        private string CheckedName()
        {
            string name = textBox_name.Text.Trim();
            if (name == "")
            {
                MessageBox.Show("Введите название корпуса", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
            return name;
        }

        //Нажатие на кнопку добавить
        private void button_add_Click(object sender, EventArgs e)
        {
            string name = CheckedName();
            // Passing 0 as the id means any row found with this name counts as a clash.
            if (name == "" || IsNameTaken(name, 0)) { return; }

            // A copy of the bitmap is passed rather than the instance shown in the picture box.
            sql.AddCorpus(name, new_img == null ? null : new Bitmap(new_img));
            LoadCorpusa();
        }

        //Нажатие на кнопку изменить
        private void button_change_Click(object sender, EventArgs e)
        {
            // With no corpus selected, nothing happens.
            if (listBox_korpus.SelectedValue == null) { return; }
            int id = (int)listBox_korpus.SelectedValue;
            string name = CheckedName();
            if (name == "" || IsNameTaken(name, id)) { return; }

            // Passing a null image when no new file was chosen.
            sql.ChangeCorpus(id, name, new_img == null ? null : new Bitmap(new_img));
            LoadCorpusa();
        }

        //Нажатие на кнопку удалить
        private void button_delete_Click(object sender, EventArgs e)
        {
            if (listBox_korpus.SelectedValue == null) { return; }

            if (MessageBox.Show("Удалить корпус?", "Удаление", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                sql.DeleteCorpus((int)listBox_korpus.SelectedValue);
                LoadCorpusa();
            }
        }
    }
}
