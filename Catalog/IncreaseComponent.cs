/*
 * Restocks a component through the inherited DecreaseComponent dialog, overriding NewCount so the
 * entered amount is added to the stock.
 */
namespace Catalog
{
    //Пополнение склада компонентом
    public partial class IncreaseComponent : DecreaseComponent
    {
        public IncreaseComponent(int id) : base(id)
        {
            InitializeComponent();
        }

        protected override int NewCount(int stock, int n)
        {
            return stock + n;
        }
    }
}
