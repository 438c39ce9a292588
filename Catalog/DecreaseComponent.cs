/*
 * Issues a quantity of one component from stock. The constructor loads the row once and keeps its
 * count; the button checks the typed amount, asks the virtual NewCount for the resulting stock,
 * and writes only the count back.
 */
using System;
using System.Data;
using System.Windows.Forms;

namespace Catalog
{
    //Выдача компонента со склада
    public partial class DecreaseComponent : Form
    {
        protected Sql sql = new Sql();
        int id;
        /// <summary>
        /// Stock as read when the dialog opened; it is not reread before saving.
        /// </summary>
        int stock;

        public DecreaseComponent(int id)
        {
            InitializeComponent();
            this.id = id;

            DataRow row = sql.GetElementById(id).Rows[0];
            stock = (int)row["count"];
            label_element.Text = "Компонент: " + row["name"].ToString() + ", на складе: " + stock.ToString();
        }

        //Нажатие на кнопку сохранить
        private void button_ok_Click(object sender, EventArgs e)
        {
            int n;
            // Zero, negatives and non-numbers are all rejected.
            if (!Int32.TryParse(textBox_count.Text, out n) || n <= 0)
            {
                MessageBox.Show("Введите количество числом больше нуля", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }

            // Example: stock 5, n 7 gives -2, which is refused below; n 5 gives 0, which is
            // allowed.
            int count = NewCount(stock, n);
            if (count < 0)
            {
                MessageBox.Show("Нельзя выдать больше, чем есть на складе (" + stock.ToString() + ")", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }

            // The overload with id and count changes only the quantity.
            sql.EditElement(id, count);
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// A subclass can override this to compute a different new count; the negative check in the
        /// caller still applies.
        /// </summary>
        protected virtual int NewCount(int stock, int n)
        {
            return stock - n;
        }
    }
}
