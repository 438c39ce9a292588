/*
 * Renames the selected catalog by reusing the AddTreeNode dialog, prefilled with the node's
 * current text.
 */
using System.Windows.Forms;

namespace Catalog
{
    //Переименование выделенного каталога
    public partial class ChangeTreeNode : AddTreeNode
    {
        public ChangeTreeNode(TreeView tree) : base(tree)
        {
            InitializeComponent();
            textBox_name.Text = tree.SelectedNode.Text;
        }

        protected override void Save(string name)
        {
            TreeNode node = tree.SelectedNode;
            NodeData nd = (NodeData)node.Tag;
            // Called before nd.name changes, so the old name can still be passed alongside the new
            // one.
            sql.EditTreeNode(node, name, nd.name);
            nd.name = name;
            node.Text = name;
        }
    }
}
