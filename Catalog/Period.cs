using System;
using System.Windows.Forms;

namespace Catalog
{
    //Выбор начала периода для отчёта; выбранная дата возвращается в Tag
    public partial class Period : Form
    {
        public Period()
        {
            InitializeComponent();
        }

        private void button_ok_Click(object sender, EventArgs e)
        {
            Tag = dateTimePicker_start.Value.Date;
            DialogResult = DialogResult.OK;
        }
    }
}
