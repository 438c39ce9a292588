/*
 * Collects a new component's fields in a modal dialog and saves them under the catalog passed to
 * the constructor. The save button checks the input, turns the form into typed values, reads the
 * optional PDF into bytes, and hands everything to the virtual Save. Save is the only step a
 * subclass replaces, so ChangeElement reuses the same checks to update a row instead.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;

namespace Catalog
{
    //Добавление компонента в каталог
    public partial class AddElement : Form
    {
        protected Sql sql = new Sql();
        /// <summary>
        /// Catalog the component is stored in; ChangeElement overwrites it with the row's own
        /// catalog.
        /// </summary>
        protected int id_catalog;

        public AddElement(int id_catalog)
        {
            InitializeComponent();
            this.id_catalog = id_catalog;

            //Список корпусов
            comboBox_korpus.DisplayMember = "name";
            comboBox_korpus.ValueMember = "id";
            // DataSource is set after DisplayMember and ValueMember, so binding happens with both
            // members already known; SelectedValue is then the row's id.
            comboBox_korpus.DataSource = sql.GetCorpusa();
        }

        //Выбор файла даташита (PDF)
        private void button_datasheet_Click(object sender, EventArgs e)
        {
            OpenFileDialog dlg = new OpenFileDialog();
            dlg.Filter = "PDF (*.pdf)|*.pdf|Все файлы (*.*)|*.*";
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                // Only the path is kept here; the file is read when saving.
                textBox_datasheet.Text = dlg.FileName;
            }
        }

        //Нажатие на кнопку сохранить
        private void button_ok_Click(object sender, EventArgs e)
        {
            string name = textBox_name.Text.Trim();
            int count, num_cell, porog;
            if (name == "")
            {
                MessageBox.Show("Введите название компонента", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }
            // All three numbers must parse; the short-circuit stops at the first failure, and the
            // dialog stays open.
            if (!Int32.TryParse(textBox_count.Text, out count) || !Int32.TryParse(textBox_num_cell.Text, out num_cell) || !Int32.TryParse(textBox_porog.Text, out porog))
            {
                MessageBox.Show("Количество, № ячейки и порог заказа должны быть числами", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }

            // Null means no file was chosen, which ChangeElement treats as "keep the stored
            // datasheet".
            byte[] datasheet = null;
            if (textBox_datasheet.Text != "")
            {
                datasheet = File.ReadAllBytes(textBox_datasheet.Text);
            }
            // With no corpus selected, 0 is passed as the corpus id.
            int id_korpus = comboBox_korpus.SelectedValue == null ? 0 : (int)comboBox_korpus.SelectedValue;

            Save(name, count, textBox_descript.Text, datasheet, id_korpus, textBox_smd.Text.Trim(), num_cell, porog);
            // Setting DialogResult closes the modal dialog with OK; the early returns above leave
            // it open for correction.
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Subclasses change only this step; validation and value conversion stay in
        /// button_ok_Click.
        /// </summary>
        protected virtual void Save(string name, int count, string descript, byte[] datasheet, int id_korpus, string smd, int num_cell, int porog)
        {
            sql.AddElement(name, count, descript, datasheet, id_korpus, id_catalog, smd, num_cell, porog);
        }
    }
}
