using System.Windows.Forms;

namespace Catalog
{
    //Справка по работе с программой
    public partial class Help : Form
    {
        public Help()
        {
            InitializeComponent();
        }
    }
}
