/*
 * Drives the catalogue's main form by calling its tree, button and grid handlers from code,
 * answering every dialog and message box that opens, then checks both the database and what the
 * tree and grid show. The constructor makes Микросхемы under the root and Логика under it, then
 * shows the form. Every test clicks a tree node before calling an add, change, delete or grid
 * handler, because what those handlers allow depends on the selected node. Refusals are recognised
 * by the window captions that appear.
 */
using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace Catalog.Tests
{
    public class DialogTests : Db
    {
        /// <summary>
        /// Database ids of the two catalogues made in the constructor; the tests compare the stored
        /// id_parent and id_tree values against them.
        /// </summary>
        int parent, leaf;
        Form1 form;

        public DialogTests()
        {
            // Parent 0 puts the catalogue directly under the root node, as the tree path checked
            // after Restart shows.
            parent = Tree("Микросхемы", 0);
            leaf = Tree("Логика", parent);
            form = new Form1();
            form.Show();
        }

        TreeNode Node(string name)
        {
            TreeNode root = Ui.Get<TreeView>(form, "treeView1").Nodes[0];
            // Searches only three levels (the root, its children and their children), so a deeper
            // catalogue is not found, and First throws when no node has that text.
            return new[] { root }.Concat(root.Nodes.Cast<TreeNode>()).Concat(root.Nodes.Cast<TreeNode>().SelectMany(n => n.Nodes.Cast<TreeNode>())).First(n => n.Text == name);
        }

        void Select(string name)
        {
            // Simulates a left click by calling the tree's click handler directly with the found
            // node.
            Ui.Call(form, "treeView1_NodeMouseClick", null, new TreeNodeMouseClickEventArgs(Node(name), MouseButtons.Left, 1, 0, 0));
        }

        // Opens a dialog through handler, fills it and presses its OK button; messages get OK.
        System.Collections.Generic.List<string> Dialog(string handler, params string[] fields)
        {
            // As the assertions use it, the returned list holds the caption of each window that
            // opened, in order.
            return Ui.Dialogs(() => Ui.Call(form, handler, null, EventArgs.Empty), f =>
            {
                if (!(f is Form1) && f.GetType().Namespace != "Catalog") { f.DialogResult = DialogResult.OK; return; }
                Ui.Fill(f, fields);
                Ui.Call(f, "button_ok_Click", null, EventArgs.Empty);
                // When the OK handler refuses the input, DialogResult stays None and the modal
                // form would stay open, so Cancel is set to close it and let the handler return.
                if (f.DialogResult == DialogResult.None) f.DialogResult = DialogResult.Cancel;
            });
        }

        [Fact]
        public void CataloguesAreAddedRenamedAndDeleted()
        {
            Select("Микросхемы");
            Dialog("button_add_cat_Click", "textBox_name", "Память");
            // The new catalogue must be stored under the selected one, not under the root.
            Assert.Equal(parent, Convert.ToInt32(Scalar("select id_parent from tree where name='Память'")));
            Assert.Contains("Память", Node("Микросхемы").Nodes.Cast<TreeNode>().Select(n => n.Text));

            Select("Память");
            Dialog("button_change_cat_Click", "textBox_name", "ОЗУ");
            Assert.Equal(1, Convert.ToInt32(Scalar("select count(*) from tree where name='ОЗУ' and id_parent=@p0", parent)));
            // A fresh Form1 after Restart shows that the rename was saved and not only displayed:
            // the path is root, then Микросхемы, then its second child, after Логика.
            Restart();
            using (Form1 again = new Form1())
                Assert.Equal("ОЗУ", Ui.Get<TreeView>(again, "treeView1").Nodes[0].Nodes[0].Nodes[1].Text);

            Select("ОЗУ");
            // Answers Yes to the delete confirmation; both the row and its node must disappear.
            Ui.Answer(DialogResult.Yes, () => Ui.Call(form, "button_del_cat_Click", null, EventArgs.Empty));
            Assert.Equal(0, Convert.ToInt32(Scalar("select count(*) from tree where name='ОЗУ'")));
            Assert.DoesNotContain("ОЗУ", Node("Микросхемы").Nodes.Cast<TreeNode>().Select(n => n.Text));
        }

        [Fact]
        public void TheRootCannotBeRenamedOrDeletedAndEmptyNamesAreRefused()
        {
            Select("Все компоненты");
            // On the root, rename and delete produce only the hint caption, so neither an edit
            // dialog nor a confirmation opens.
            Assert.Equal(new[] { "Подсказка" }, Dialog("button_change_cat_Click"));
            Assert.Equal(new[] { "Подсказка" }, Ui.Answer(DialogResult.Yes, () => Ui.Call(form, "button_del_cat_Click", null, EventArgs.Empty)));
            // A blank name opens the add dialog and is then refused, leaving only the two
            // constructor rows in the table.
            Assert.Equal(new[] { "Добавить каталог", "Подсказка" }, Dialog("button_add_cat_Click", "textBox_name", " "));
            Assert.Equal(2, Convert.ToInt32(Scalar("select count(*) from tree")));
        }

        [Fact]
        public void ComponentsAreAddedEditedAndDeleted()
        {
            Exec("insert into korpus(name) values('DIP14')");
            int korpus = Convert.ToInt32(Scalar("select id from korpus"));
            string pdf = System.IO.Path.GetTempFileName();
            // Known bytes are written to a temp file so the stored datasheet can be compared byte
            // for byte.
            System.IO.File.WriteAllBytes(pdf, new byte[] { 37, 80, 68, 70, 1 });

            Select("Логика");
            Dialog("button_add_elem_Click", "textBox_name", "К155ЛА3", "textBox_count", "12", "textBox_num_cell", "4", "textBox_smd", "LA3",
                "textBox_porog", "5", "textBox_descript", "4 И-НЕ", "textBox_datasheet", pdf);
            DataRow row = new Sql().GetElementsByIdCatalog(leaf).Rows.Cast<DataRow>().Single();
            // No korpus field is filled, yet id_korpus must be the single korpus inserted above;
            // count, num_cell and porog come back as numbers, not text.
            Assert.Equal(new object[] { "К155ЛА3", 12, "4 И-НЕ", korpus, leaf, 4, "LA3", 5 }, new[] { "name", "count", "description", "id_korpus", "id_tree", "num_cell", "smd", "porog" }.Select(c => row[c]).ToArray());
            Assert.Equal(new byte[] { 37, 80, 68, 70, 1 }, (byte[])row["datasheet"]);
            Assert.Equal(1, Ui.Get<DataGridView>(form, "dataGridView1").Rows.Count);

            // Only name and count are given, so the description and datasheet must stay as they
            // were.
            Dialog("button_change_elem_Click", "textBox_name", "К155ЛА3Н", "textBox_count", "11");
            row = new Sql().GetElementById((int)row["id"]).Rows[0];
            Assert.Equal("К155ЛА3Н", row["name"]);
            Assert.Equal("4 И-НЕ", row["description"]);
            Assert.Equal(new byte[] { 37, 80, 68, 70, 1 }, (byte[])row["datasheet"]);

            System.IO.File.WriteAllBytes(pdf, new byte[] { 9 });
            // Naming a file again replaces the stored datasheet with the file's new content.
            Dialog("button_change_elem_Click", "textBox_datasheet", pdf);
            Assert.Equal(new byte[] { 9 }, (byte[])new Sql().GetElementById((int)row["id"]).Rows[0]["datasheet"]);

            Ui.Answer(DialogResult.Yes, () => Ui.Call(form, "button_del_elem_Click", null, EventArgs.Empty));
            Assert.Equal(0, new Sql().GetElementsByIdCatalog(leaf).Rows.Count);
        }

        [Fact]
        public void AddingAComponentIsRefusedWhereItDoesNotBelongOrWithBadFields()
        {
            Select("Микросхемы");
            // Микросхемы has a child catalogue, and the root sits above everything, so adding a
            // component at either gives only the hint and no component dialog.
            Assert.Equal(new[] { "Подсказка" }, Dialog("button_add_elem_Click", "textBox_name", "X"));
            Select("Все компоненты");
            Assert.Equal(new[] { "Подсказка" }, Dialog("button_add_elem_Click", "textBox_name", "X"));
            Select("Логика");
            // In the leaf the dialog opens and then refuses an empty name or a non-numeric count;
            // num_cell and porog are filled so that only the tested field is bad.
            Assert.Equal(new[] { "Добавить компонент", "Подсказка" }, Dialog("button_add_elem_Click", "textBox_name", "", "textBox_count", "1", "textBox_num_cell", "1", "textBox_porog", "1"));
            Assert.Equal(new[] { "Добавить компонент", "Подсказка" }, Dialog("button_add_elem_Click", "textBox_name", "X", "textBox_count", "много", "textBox_num_cell", "1", "textBox_porog", "1"));
            Assert.Equal(0, Convert.ToInt32(Scalar("select count(*) from elements")));
        }

        [Fact]
        public void IssuingAndReplenishingChangeTheStockAndLogTheDaysOperations()
        {
            int id = Element("555", 10, leaf, 2);
            Select("Логика");
            // Clicks the given column of the first grid row. A Catalog form that opens gets the
            // amount and OK, message boxes get OK, and a refused amount is cancelled, as in
            // Dialog.
            Func<int, string, System.Collections.Generic.List<string>> cell = (column, count) => Ui.Dialogs(
                () => Ui.Mouse(Ui.Get<DataGridView>(form, "dataGridView1"), column, 0),
                f => { if (f.GetType().Namespace == "Catalog") { Ui.Fill(f, "textBox_count", count); Ui.Call(f, "button_ok_Click", null, EventArgs.Empty); if (f.DialogResult == DialogResult.None) f.DialogResult = DialogResult.Cancel; } else f.DialogResult = DialogResult.OK; });

            // Stock starts at 10: issuing 3 and then 2 leaves 5, so issuing 6 is refused with a
            // hint, and adding 4 in column 6 gives the 9 checked below.
            cell(5, "3");
            cell(5, "2");
            Assert.Equal(new[] { "Выдача", "Подсказка" }, cell(5, "6"));
            cell(6, "4");
            Assert.Equal(9, Convert.ToInt32(Scalar("select count from elements where id=@p0", id)));
            DataTable ops = new Sql().GetOperationsByIdComp(id);
            Assert.Equal(2, ops.Rows.Count);
            // The two issues of 3 and 2 appear as a single type 2 row of 5, and the replenishment
            // as a single type 1 row of 4, giving two rows in all.
            Assert.Equal(5, ops.Select("type=2").Single()["count"]);
            Assert.Equal(4, ops.Select("type=1").Single()["count"]);
            // The date column is read through ToString and parsed back with StrToDate before it is
            // compared with today.
            Assert.Equal(DateTime.Today, new Sql().StrToDate(ops.Rows[0]["date"].ToString()).Date);
        }
    }
}
