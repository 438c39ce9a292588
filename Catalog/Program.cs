/*
 * Turns on visual styles and GDI text rendering before any window is created, then runs Form1's
 * message loop until it closes.
 */
using System;
using System.Windows.Forms;

namespace Catalog
{
    static class Program
    {
        //Точка входа: главное окно каталога
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new Form1());
        }
    }
}
