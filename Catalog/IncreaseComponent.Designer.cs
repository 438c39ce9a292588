namespace Catalog
{
    partial class IncreaseComponent
    {
        private void InitializeComponent()
        {
            this.button_ok.Text = "Пополнить";
            this.Text = "Пополнение";
        }
    }
}
