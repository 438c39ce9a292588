namespace Catalog
{
    partial class ChangeElement
    {
        private void InitializeComponent()
        {
            this.Text = "Изменить компонент";
        }
    }
}
