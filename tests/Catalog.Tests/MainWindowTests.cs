/*
 * Tests the main window against a database emptied for each test. Open fills a small catalogue
 * tree with components and one corpus, then shows a new Form1 so it loads that data. The helpers
 * reach the form's private tree, grid and handlers by name and call the handlers directly, so each
 * test drives the window through its click, menu and search handlers rather than real input. Names
 * reads the grid's first column sorted, so assertions do not depend on row order. The last tests
 * reset the cached settings and connection to check what a new start sees, including a failed
 * connection.
 */
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace Catalog.Tests
{
    public class MainWindowTests : Db
    {
        /// <summary>
        /// Ids of the catalogue rows that Open creates; they stay zero until Open runs.
        /// </summary>
        int resistors, smd, capacitors;

        /// <summary>
        /// Resistors and capacitors sit at the root (parent 0) and SMD sits under resistors. R1 and
        /// R2 carry corpus 0805 and a threshold of 5, and C1 has no corpus. The window is created
        /// after the inserts, so the tree it shows includes them.
        /// </summary>
        Form1 Open()
        {
            resistors = Tree("Резисторы", 0);
            smd = Tree("SMD", resistors);
            capacitors = Tree("Конденсаторы", 0);
            Exec("insert into korpus(name) values('0805')");
            // The Db constructor emptied korpus, so this reads the single row just inserted.
            int korpus = System.Convert.ToInt32(Scalar("select id from korpus"));
            Element("R1", 10, resistors, 5, "01A", korpus, "один");
            Element("R2", 3, smd, 5, "02B", korpus, "два");
            Element("C1", 7, capacitors, 1, "", 0, "три");
            Form1 form = new Form1();
            form.Show();
            return form;
        }

        static TreeNode Node(Form1 form, string name)
        {
            TreeView tree = Ui.Get<TreeView>(form, "treeView1");
            // Searches only the root's children and grandchildren; First throws, failing the test,
            // when no node has that text.
            return tree.Nodes[0].Nodes.Cast<TreeNode>().Concat(tree.Nodes[0].Nodes.Cast<TreeNode>().SelectMany(n => n.Nodes.Cast<TreeNode>())).First(n => n.Text == name);
        }

        static void Click(Form1 form, TreeNode node)
        {
            // Runs the form's handler directly with a null sender and a single left click on node,
            // without going through the tree control.
            Ui.Call(form, "treeView1_NodeMouseClick", null, new TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0));
        }

        static DataGridView Grid(Form1 form)
        {
            return Ui.Get<DataGridView>(form, "dataGridView1");
        }

        static string[] Names(Form1 form)
        {
            // Sorted so the assertions hold whatever order the grid shows. A null first cell would
            // throw.
            return Grid(form).Rows.Cast<DataGridViewRow>().Select(r => r.Cells[0].Value.ToString()).OrderBy(n => n).ToArray();
        }

        [Fact]
        public void StartShowsTheCatalogueTree()
        {
            using (Form1 form = Open())
            {
                TreeNode root = Ui.Get<TreeView>(form, "treeView1").Nodes[0];
                Assert.Equal("Все компоненты", root.Text);
                // Resistors come before capacitors, and SMD is nested under resistors rather than
                // listed at the top level.
                Assert.Equal(new[] { "Резисторы", "Конденсаторы" }, root.Nodes.Cast<TreeNode>().Select(n => n.Text).ToArray());
                Assert.Equal("SMD", root.Nodes[0].Nodes[0].Text);
            }
        }

        [Fact]
        public void ClickingACatalogueListsItsComponentsAndThoseBelow()
        {
            using (Form1 form = Open())
            {
                // R2 sits in SMD below Резисторы, so it is listed too.
                Click(form, Node(form, "Резисторы"));
                Assert.Equal(new[] { "R1", "R2" }, Names(form));
                DataGridView grid = Grid(form);
                Assert.Equal(new[] { "Название", "Кол-во", "№ ячейки", "SMD код", "Даташит", "Выдача", "Пополнение", "Порог заказа" },
                    grid.Columns.Cast<DataGridViewColumn>().Select(c => c.HeaderText).ToArray());
                DataGridViewRow r2 = grid.Rows.Cast<DataGridViewRow>().First(r => r.Cells[0].Value.ToString() == "R2");
                // Count comes back as an int, while cell number and threshold come back as
                // strings. With no datasheet stored, that column reads На сайте.
                Assert.Equal(new object[] { "R2", 3, "1", "02B", "На сайте", "Выдать", "Пополнить", "5" }, r2.Cells.Cast<DataGridViewCell>().Select(c => c.Value).ToArray());
                // R2 holds 3 against a threshold of 5 and gets this back colour; R1 holds 10
                // against 5 and must not.
                Assert.Equal(Color.FromArgb(245, 210, 88), r2.DefaultCellStyle.BackColor);
                DataGridViewRow r1 = grid.Rows.Cast<DataGridViewRow>().First(r => r.Cells[0].Value.ToString() == "R1");
                Assert.NotEqual(Color.FromArgb(245, 210, 88), r1.DefaultCellStyle.BackColor);
                // Both rows share corpus 0805, so the label shows it whichever row is current.
                Assert.Equal("Название: 0805", Ui.Get<Label>(form, "label_korpus").Text);

                Click(form, Node(form, "SMD"));
                Assert.Equal(new[] { "R2" }, Names(form));
                // With R2 the only row, the description box shows its text.
                Assert.Equal("два", Ui.Get<TextBox>(form, "textBox_descript").Text);
            }
        }
    
        [Fact]
        public void SearchByNameCorpusAndSmdCodeAndRefuseAQuote()
        {
            using (Form1 form = Open())
            {
                Click(form, Node(form, "Резисторы"));
                TextBox search = Ui.Get<TextBox>(form, "textBox_search_elem");
                ComboBox mode = Ui.Get<ComboBox>(form, "comboBox_type_search");
                // Setting Text runs the search at once. Lower-case r2 finding R2 shows that the
                // match ignores case.
                search.Text = "r2";
                Assert.Equal(new[] { "R2" }, Names(form));
                // The apostrophe is removed from the box itself, not only from the query.
                search.Text = "R'";
                Assert.Equal("R", search.Text);
                // Mode 1 searches by corpus name: 080 is part of 0805, so both resistors match,
                // and 0603 matches none.
                mode.SelectedIndex = 1;
                search.Text = "080";
                Assert.Equal(new[] { "R1", "R2" }, Names(form));
                search.Text = "0603";
                Assert.Empty(Names(form));
                // Mode 2 searches the SMD code, where 2B is part of 02B.
                mode.SelectedIndex = 2;
                search.Text = "2B";
                Assert.Equal(new[] { "R2" }, Names(form));
            }
        }

        [Fact]
        public void CutComponentsArePastedWithTheirDescriptionsSkippingNamesAlreadyThere()
        {
            using (Form1 form = Open())
            {
                // A second R1, count 1, already sits in capacitors, so the R1 being cut must not
                // be pasted there.
                Element("R1", 1, capacitors);
                Click(form, Node(form, "Резисторы"));
                // A right click on the second row's first cell opens the grid's context menu.
                Ui.Mouse(Grid(form), 0, 1, right: true);
                // Mono's right-click selects only the row under it (with Shift it keeps the selection): the rows are selected after it
                foreach (DataGridViewRow row in Grid(form).Rows) row.Selected = true;
                ContextMenuStrip menu = Ui.Get<ContextMenuStrip>(form, "contextMenu_datagrid");
                Assert.True(menu.Visible);
                menu.Items.Cast<ToolStripItem>().First(i => i.Text == "Вырезать выделенные").PerformClick();
                Click(form, Node(form, "Конденсаторы"));
                // The paste reports in exactly one dialog, answered OK.
                Assert.Equal(new[] { "Результат вставки" }, Ui.Answer(DialogResult.OK, () => Ui.Call(form, "вставитьЭлементToolStripMenuItem_Click", null, System.EventArgs.Empty)));
                // R1 here is the one already present; R2 moved across.
                Assert.Equal(new[] { "C1", "R1", "R2" }, Names(form));
                Assert.Equal("два", Scalar("select description from elements where name='R2' and id_tree=@p0", capacitors));
                // The cut R1 with count 10 stays in resistors because its name was already taken
                // in the target.
                Assert.Equal(resistors, System.Convert.ToInt32(Scalar("select id_tree from elements where name='R1' and count=10")));
            }
        }

        [Fact]
        public void TheWindowSizeIsKeptAcrossARestart()
        {
            // The size has to be stored by the time the form is disposed; Restart then makes the
            // new form read settings anew.
            using (Form1 form = Open())
                form.Size = new Size(910, 520);
            Restart();
            using (Form1 again = new Form1())
                Assert.Equal(new Size(910, 520), again.Size);
        }

        [Fact]
        public void SqlRefusesWithAMessageWhenItCannotConnect()
        {
            // Clears the cached connection so that the next connect uses the wrong password.
            Restart();
            Settings.GetInstance().password = "wrong";
            DataTable tree = null;
            // The tree query shows one connection error and still returns a table, empty rather
            // than null.
            Assert.Equal(new[] { "Ошибка подлючения" }, Ui.Answer(DialogResult.OK, () => tree = new Sql().GetTreeByIdParent(0)));
            Assert.Equal(0, tree.Rows.Count);
            TreeNode node = new TreeNode("Новый") { Tag = new NodeData() };
            // Adding a node fails the same way, with one message, and returns 0.
            Assert.Equal(new[] { "Ошибка подлючения" }, Ui.Answer(DialogResult.OK, () => Assert.Equal(0, new Sql().AddTreeNode(node))));
            Application.DoEvents(); // takes the quit that Application.Exit posted, which would end the next test's dialog
        }
}
}
