namespace Catalog
{
    partial class ChangeTreeNode
    {
        private void InitializeComponent()
        {
            this.Text = "Изменить каталог";
        }
    }
}
