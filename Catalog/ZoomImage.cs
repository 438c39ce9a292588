/*
 * Shows the bitmap given to the constructor in its own form, scaled by the docked zoom-mode
 * picture box.
 */
using System.Drawing;
using System.Windows.Forms;

namespace Catalog
{
    //Картинка корпуса в увеличенном виде
    public partial class ZoomImage : Form
    {
        public ZoomImage(Bitmap img)
        {
            InitializeComponent();
            pictureBox_zoom.Image = img;
        }
    }
}
