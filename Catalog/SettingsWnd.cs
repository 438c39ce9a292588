/*
 * Edits the shared Settings object. The constructor copies its values into the controls, and the
 * save button writes them back and persists the file; Cancel changes nothing.
 */
using System;
using System.Windows.Forms;

namespace Catalog
{
    //Окно настроек: сайт для поиска даташитов и подключение к БД
    public partial class SettingsWnd : Form
    {
        Settings settings = Settings.GetInstance();

        public SettingsWnd()
        {
            InitializeComponent();
            int ind = 0;
            // If the stored index isn't a number, TryParse sets ind to 0 and the first site in the
            // list is chosen.
            Int32.TryParse(settings.ind_site_datasheet, out ind);
            comboBox_site.SelectedIndex = ind;
            textBox_server.Text = settings.server;
            textBox_database.Text = settings.database;
            textBox_user.Text = settings.user;
            textBox_password.Text = settings.password;
        }

        //Нажатие на кнопку сохранить
        private void button_ok_Click(object sender, EventArgs e)
        {
            // Stored back as text to match the string-typed setting. The values go into the shared
            // instance right away, before Save writes the file.
            settings.ind_site_datasheet = comboBox_site.SelectedIndex.ToString();
            settings.server = textBox_server.Text.Trim();
            settings.database = textBox_database.Text.Trim();
            settings.user = textBox_user.Text.Trim();
            // The password isn't trimmed, so leading or trailing spaces are kept.
            settings.password = textBox_password.Text;
            settings.Save();
            DialogResult = DialogResult.OK;
        }
    }
}
