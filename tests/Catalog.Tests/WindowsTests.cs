/*
 * Tests the secondary windows and reports opened from the main window. Each test starts from an
 * emptied database holding one catalogue, Транзисторы, and a shown Form1. A test calls a menu or
 * click handler by name inside Ui.Dialogs, whose callback fills and confirms the window that
 * opens. It then checks the stored rows, the saved settings, the generated report, or the path the
 * program asked the desktop to open. Single-colour bitmaps go in as corpus pictures and come back
 * as JPEG bytes, checked by the colour of their centre pixel.
 */
using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using Xunit;

namespace Catalog.Tests
{
    public class WindowsTests : Db
    {
        /// <summary>
        /// Id of the only catalogue; ClickCatalogue relies on it being the root's first child.
        /// </summary>
        int leaf;
        Form1 form;

        /// <summary>
        /// xUnit builds a new instance per test, so each test gets its own catalogue and window
        /// after the base Db constructor has emptied the tables.
        /// </summary>
        public WindowsTests()
        {
            leaf = Tree("Транзисторы", 0);
            form = new Form1();
            form.Show();
        }

        void ClickCatalogue()
        {
            // Opens the only catalogue so the grid lists its components.
            Ui.Call(form, "treeView1_NodeMouseClick", null, new TreeNodeMouseClickEventArgs(Ui.Get<TreeView>(form, "treeView1").Nodes[0].Nodes[0], MouseButtons.Left, 1, 0, 0));
        }

        static Bitmap Filled(Color color)
        {
            // A 20 by 20 image of one colour, so any pixel still reflects that colour after
            // encoding.
            Bitmap b = new Bitmap(20, 20);
            using (Graphics g = Graphics.FromImage(b)) g.Clear(color);
            return b;
        }

        static Color Pixel(byte[] jpeg)
        {
            // Reads the centre pixel. JPEG compression can shift the colour, hence the range
            // checks rather than equality.
            using (Bitmap b = new Bitmap(new System.IO.MemoryStream(jpeg))) return b.GetPixel(10, 10);
        }

        [Fact]
        public void CorporaAreAddedChangedAndDeletedAndTheirPictureZooms()
        {
            // The handler runs for each new window: the corpus editor itself, and every prompt the
            // editor raises, which is answered Yes.
            System.Collections.Generic.List<string> seen = Ui.Dialogs(() => Ui.Call(form, "ToolStripMenuItem_corpusa_Click", null, EventArgs.Empty), f =>
            {
                if (!(f is Corpusa)) { f.DialogResult = DialogResult.Yes; return; }
                ListBox list = Ui.Get<ListBox>(f, "listBox_korpus");
                Action<string, Color, string> act = (name, color, button) =>
                {
                    Ui.Fill(f, "textBox_name", name);
                    // Color.Empty sets new_img to null, so that step goes without a picture.
                    Ui.Set(f, "new_img", color == Color.Empty ? null : Filled(color));
                    Ui.Call(f, button, null, EventArgs.Empty);
                };
                act("SOT23", Color.Red, "button_add_Click");
                act("TO92", Color.Blue, "button_add_Click");
                act("SOT23", Color.Empty, "button_add_Click");
                list.SelectedIndex = 0;
                act("TO92", Color.Empty, "button_change_Click");
                // Renames the selected corpus and gives it a green picture, which the checks below
                // find on the single remaining row.
                act("SOT-23", Color.Lime, "button_change_Click");
                list.SelectedIndex = 1;
                // Deletes the other entry; its confirmation is answered Yes by the handler.
                Ui.Call(f, "button_delete_Click", null, EventArgs.Empty);
                f.Close();
            });
            // The editor raises two hints among its add and change steps, and one confirmation for
            // the delete.
            Assert.Equal(new[] { "Корпуса", "Подсказка", "Подсказка", "Удаление" }, seen);
            DataRow korpus = new Sql().GetCorpusa().Rows.Cast<DataRow>().Single();
            Assert.Equal("SOT-23", korpus["name"]);
            // High green and low red show that the lime picture replaced the red one.
            Assert.True(Pixel((byte[])korpus["img"]).G > 200 && Pixel((byte[])korpus["img"]).R < 60);

            // A component in that corpus, so opening the catalogue shows the corpus name and
            // picture.
            Element("BC547", 5, leaf, 1, "1F", (int)korpus["id"]);
            ClickCatalogue();
            Assert.Equal("Название: SOT-23", Ui.Get<Label>(form, "label_korpus").Text);
            PictureBox picture = Ui.Get<PictureBox>(form, "pictureBox_korpus");
            Image zoomed = null;
            Ui.Dialogs(() => Ui.Call(form, "pictureBox_korpus_MouseClick", null, new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)),
                f => { zoomed = Ui.Get<PictureBox>(f, "pictureBox_zoom").Image; f.Close(); });
            // The zoom window shows the very Image object of the main picture box, not a copy.
            Assert.Same(picture.Image, zoomed);
        }

        [Fact]
        public void SettingsAreSavedAndReadByANewStart()
        {
            Ui.Dialogs(() => Ui.Call(form, "toolStripMenuItem_setings_Click", null, EventArgs.Empty), f =>
            {
                // Site index 2 comes back below as the string "2".
                Ui.Get<ComboBox>(f, "comboBox_site").SelectedIndex = 2;
                // The database name set by Db appears in the form, so the form read it from
                // settings.
                Assert.Equal("catalog_test", Ui.Get<TextBox>(f, "textBox_database").Text);
                // The trailing space after the server must be trimmed before saving.
                Ui.Fill(f, "textBox_server", "127.0.0.1 ", "textBox_user", "catalog");
                Ui.Call(f, "button_ok_Click", null, EventArgs.Empty);
            });
            // Drops the cached settings and connection, so the values below are read back from the
            // saved file and a new connection is opened with them.
            Restart();
            Settings settings = Settings.GetInstance();
            Assert.Equal(new[] { "2", "127.0.0.1", "catalog_test", "catalog" }, new[] { settings.ind_site_datasheet, settings.server, settings.database, settings.user });
            Assert.NotNull(Connection.GetInstance());
        }

        [Fact]
        public void HelpOpens()
        {
            string text = null;
            Assert.Equal(new[] { "Помощь" }, Ui.Dialogs(() => Ui.Call(form, "ToolStripMenuItem_help_Click", null, EventArgs.Empty),
                f => { text = Ui.Get<TextBox>(f, "textBox_help").Text; f.Close(); }));
            // Finding Корпуса in the text shows that the help content was loaded.
            Assert.Contains("Корпуса", text);
        }

        [Fact]
        public void TheOrderReportListsComponentsUnderTheirThresholdWithTheirIssuesSinceTheDate()
        {
            Sql sql = new Sql();
            DateTime start = DateTime.Today.AddDays(-10);
            // Below its threshold (2 < 5), so it is listed.
            int under = Element("КТ315", 2, leaf, 5, "315");
            // 20 is above 5, so it and its issue of 7 must not appear.
            int above = Element("КТ361", 20, leaf, 5, "361");
            // Zero against a threshold of 1: listed, with no issues.
            Element("КТ3102", 0, leaf, 1, "");
            // Inserted without a threshold or SMD code, and absent from the expected rows.
            Exec("insert into elements(name, count, id_tree) values('КТ972', 0, @p0)", leaf);
            Action<int, Sql.TypeOperation, DateTime, int> op = (id, type, date, count) =>
                Exec("insert into operations(date, type, id_component, count) values(@p0, @p1, @p2, @p3)", sql.DateToStr(date), (int)type, id, count);
            op(under, Sql.TypeOperation.DecreaseCount, start.AddDays(1), 3);
            // The issues of 3 and 4 after start add up to 7. The one at start plus two hours still
            // counts, though the picker is set to start plus fifteen hours, so only the day is
            // compared.
            op(under, Sql.TypeOperation.DecreaseCount, start.AddHours(2), 4);
            // Before the start date, so excluded.
            op(under, Sql.TypeOperation.DecreaseCount, start.AddDays(-1), 50);
            // A restock rather than an issue, so excluded.
            op(under, Sql.TypeOperation.IncreaseCount, start.AddDays(2), 100);
            op(above, Sql.TypeOperation.DecreaseCount, start.AddDays(1), 7);
            // Removes any old report so the checks read the file this run writes.
            System.IO.File.Delete("report.xml");

            string opened = Ui.Opened(() => Ui.Dialogs(() => Ui.Call(form, "ToolStripMenuItem_report_order_excel_Click", null, EventArgs.Empty), f =>
            {
                Ui.Get<DateTimePicker>(f, "dateTimePicker_start").Value = start.AddHours(15);
                Ui.Call(f, "button_ok_Click", null, EventArgs.Empty);
            }));
            // The finished report is handed over for opening by its full path in the working
            // directory.
            Assert.Equal(System.IO.Path.GetFullPath("report.xml"), opened);

            XmlDocument xml = new XmlDocument();
            xml.Load("report.xml");
            XmlNamespaceManager ns = new XmlNamespaceManager(xml.NameTable);
            ns.AddNamespace("ss", "urn:schemas-microsoft-com:office:spreadsheet");
            string[][] rows = xml.SelectNodes("//ss:Row", ns).Cast<XmlNode>()
                .Select(r => r.SelectNodes("ss:Cell", ns).Cast<XmlNode>().Select(c => c.InnerText).ToArray()).ToArray();
            Assert.Equal(new[] { "Заказ радиодеталей" }, rows[0]);
            Assert.Equal(new[] { "Название", "SMD код", "Остаток", "Расход" }, rows[1]);
            // The rows after title and header: КТ315 with 3 + 4 = 7 issued, then КТ3102 with 0.
            Assert.Equal(new[] { new[] { "КТ315", "315", "2", "7" }, new[] { "КТ3102", "", "0", "0" } }, rows.Skip(2).ToArray());
            XmlNode title = xml.SelectSingleNode("//ss:Cell", ns);
            // The title cell spans all four columns: itself plus three merged cells.
            Assert.Equal("3", title.Attributes["ss:MergeAcross"].Value);
        }
    
        [Fact]
        public void DatasheetsOpenFromTheStoreOrAsASearchOnTheChosenSite()
        {
            // Bytes stored as NE555's datasheet, expected back unchanged in the opened file.
            byte[] pdf = { 37, 80, 68, 70, 45, 49 };
            Element("NE555", 1, leaf, 0, "", 0, "", pdf);
            Element("LM358", 1, leaf);
            ClickCatalogue();
            // Column 4 is the datasheet column. The row index stays 0 throughout; the component is
            // chosen through bind_elem's Position.
            DataGridViewCellEventArgs datasheet = new DataGridViewCellEventArgs(4, 0);
            BindingSource rows = Ui.Get<BindingSource>(form, "bind_elem");

            rows.Position = 0;
            string opened = Ui.Opened(() => Ui.Call(form, "dataGridView1_CellContentClick", null, datasheet));
            Assert.Equal(".pdf", System.IO.Path.GetExtension(opened));
            // With this file then held open without sharing, a second click must still yield a
            // readable copy, so it has to be written to another path.
            Assert.Equal(pdf, System.IO.File.ReadAllBytes(opened));
            // a viewer that keeps the first file locked
            using (System.IO.File.Open(opened, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.None))
                Assert.Equal(pdf, System.IO.File.ReadAllBytes(Ui.Opened(() => Ui.Call(form, "dataGridView1_CellContentClick", null, datasheet))));

            // LM358 has no stored datasheet, so a search for its name on the site chosen by
            // ind_site_datasheet is opened instead. Index 1 and index 2 lead to different sites.
            rows.Position = 1;
            Settings.GetInstance().ind_site_datasheet = "1";
            Assert.Equal("http://www.alldatasheet.com/view.jsp?Searchword=LM358", Ui.Opened(() => Ui.Call(form, "dataGridView1_CellContentClick", null, datasheet)));
            Settings.GetInstance().ind_site_datasheet = "2";
            Assert.Equal("http://yandex.ru/yandsearch?text=LM358", Ui.Opened(() => Ui.Call(form, "dataGridView1_CellContentClick", null, datasheet)));
        }
}
}
