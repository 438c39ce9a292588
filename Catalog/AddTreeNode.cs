/*
 * Adds a child catalog under the selected node of a tree, both in the database and in the tree
 * itself. The save button checks the name and calls the virtual Save, which ChangeTreeNode
 * overrides to rename instead. The tree's selected node must exist and carry NodeData in its Tag.
 */
using System;
using System.Windows.Forms;

namespace Catalog
{
    //Добавление каталога в выделенный узел дерева
    public partial class AddTreeNode : Form
    {
        protected TreeView tree;
        protected Sql sql = new Sql();

        public AddTreeNode(TreeView tree)
        {
            InitializeComponent();
            this.tree = tree;
        }

        //Нажатие на кнопку сохранить
        private void button_ok_Click(object sender, EventArgs e)
        {
            string name = textBox_name.Text.Trim();
            if (name == "")
            {
                MessageBox.Show("Введите название каталога", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }

            Save(name);
            DialogResult = DialogResult.OK;
        }

        //Новый каталог в БД и в дереве
        protected virtual void Save(string name)
        {
            // Requires a selected node; its NodeData supplies the parent id.
            TreeNode parent = tree.SelectedNode;
            NodeData nd = new NodeData();
            nd.name = name;
            nd.id_parent = ((NodeData)parent.Tag).id;

            TreeNode node = new TreeNode(name);
            node.Tag = nd;
            // The database id comes back only after the insert, so it is written into the NodeData
            // already attached to the node.
            nd.id = sql.AddTreeNode(node);

            parent.Nodes.Add(node);
            // Expanding the parent makes the new node visible at once.
            parent.Expand();
        }
    }
}
