/*
 * Edits an existing component by reusing the AddElement dialog. The base constructor is called
 * with catalog 0 and builds the controls; this constructor then loads the row by id, fills every
 * field and takes the catalog from the row. The overridden Save chooses between two updates,
 * depending on whether a new PDF was picked.
 */
using System;
using System.Data;
using System.Windows.Forms;

namespace Catalog
{
    //Изменение компонента
    public partial class ChangeElement : AddElement
    {
        int id;

        public ChangeElement(int id) : base(0)
        {
            InitializeComponent();
            this.id = id;

            // Assumes the id exists; the first row of the result is used.
            DataRow row = sql.GetElementById(id).Rows[0];
            id_catalog = (int)row["id_tree"];
            textBox_name.Text = row["name"].ToString();
            textBox_count.Text = row["count"].ToString();
            textBox_descript.Text = row["description"].ToString();
            textBox_num_cell.Text = row["num_cell"].ToString();
            textBox_smd.Text = row["smd"].ToString();
            textBox_porog.Text = row["porog"].ToString();
            // Works because the base constructor has already bound the corpus list, so the value
            // selects the matching item.
            comboBox_korpus.SelectedValue = row["id_korpus"];
        }

        //Без нового файла даташит остаётся прежним
        protected override void Save(string name, int count, string descript, byte[] datasheet, int id_korpus, string smd, int num_cell, int porog)
        {
            if (datasheet != null)
            {
                // A new file was chosen, so the stored datasheet is replaced.
                sql.EditElement(id, name, count, descript, datasheet, id_korpus, id_catalog, smd, num_cell, porog);
            }
            else
            {
                // This overload leaves the datasheet untouched.
                sql.EditElement(id, name, count, descript, id_korpus, id_catalog, smd, num_cell, porog);
            }
        }
    }
}
