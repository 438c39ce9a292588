namespace Catalog
{
    partial class Form1
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            this.treeView1 = new System.Windows.Forms.TreeView();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.dataGridView1 = new System.Windows.Forms.DataGridView();
            this.contextMenu_catalogs = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ToolStripMenuItem_add_catalog = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem_change_catalog = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem_del_catalog = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.ToolStripMenuItem_add_element = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem_insert_element = new System.Windows.Forms.ToolStripMenuItem();
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.справочникиToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem_corpusa = new System.Windows.Forms.ToolStripMenuItem();
            this.отчетыToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem_report_order = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem_report_order_excel = new System.Windows.Forms.ToolStripMenuItem();
            this.справкаToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem_setings = new System.Windows.Forms.ToolStripMenuItem();
            this.справкаToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem_help = new System.Windows.Forms.ToolStripMenuItem();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.pictureBox_korpus = new System.Windows.Forms.PictureBox();
            this.label_korpus = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.comboBox_type_search = new System.Windows.Forms.ComboBox();
            this.textBox_search_elem = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.button_del_elem = new System.Windows.Forms.Button();
            this.button_change_elem = new System.Windows.Forms.Button();
            this.button_add_elem = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.button_del_cat = new System.Windows.Forms.Button();
            this.button_change_cat = new System.Windows.Forms.Button();
            this.button_add_cat = new System.Windows.Forms.Button();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.contextMenu_datagrid = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ToolStripMenuItem_edit = new System.Windows.Forms.ToolStripMenuItem();
            this.вырезатьВыделенныеToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.textBox_descript = new System.Windows.Forms.TextBox();
            this.button1 = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).BeginInit();
            this.contextMenu_catalogs.SuspendLayout();
            this.menuStrip1.SuspendLayout();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_korpus)).BeginInit();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.contextMenu_datagrid.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.SuspendLayout();
            // 
            // treeView1
            // 
            this.treeView1.AllowDrop = true;
            this.treeView1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left)));
            this.treeView1.ImageIndex = 0;
            this.treeView1.ImageList = this.imageList1;
            this.treeView1.Location = new System.Drawing.Point(8, 19);
            this.treeView1.Name = "treeView1";
            this.treeView1.SelectedImageIndex = 0;
            this.treeView1.Size = new System.Drawing.Size(197, 355);
            this.treeView1.TabIndex = 2;
            this.treeView1.AfterCollapse += new System.Windows.Forms.TreeViewEventHandler(this.treeView1_AfterCollapse);
            this.treeView1.DragEnter += new System.Windows.Forms.DragEventHandler(this.treeView1_DragEnter);
            this.treeView1.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.treeView1_NodeMouseClick);
            this.treeView1.AfterExpand += new System.Windows.Forms.TreeViewEventHandler(this.treeView1_AfterExpand);
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "glo_green.png");
            this.imageList1.Images.SetKeyName(1, "glo_aqua.png");
            this.imageList1.Images.SetKeyName(2, "add_cat.ico");
            this.imageList1.Images.SetKeyName(3, "add_elem.ico");
            this.imageList1.Images.SetKeyName(4, "del.ico");
            this.imageList1.Images.SetKeyName(5, "edit.ico");
            this.imageList1.Images.SetKeyName(6, "microshema.png");
            this.imageList1.Images.SetKeyName(7, "add.ico");
            this.imageList1.Images.SetKeyName(8, "pencil.ico");
            this.imageList1.Images.SetKeyName(9, "advancedsettings.png");
            // 
            // dataGridView1
            // 
            this.dataGridView1.AllowUserToAddRows = false;
            this.dataGridView1.AllowUserToDeleteRows = false;
            this.dataGridView1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.dataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridView1.Location = new System.Drawing.Point(8, 41);
            this.dataGridView1.Name = "dataGridView1";
            this.dataGridView1.ReadOnly = true;
            this.dataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dataGridView1.Size = new System.Drawing.Size(428, 333);
            this.dataGridView1.TabIndex = 3;
            this.dataGridView1.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dataGridView1_CellDoubleClick);
            this.dataGridView1.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dataGridView1_CellFormatting);
            this.dataGridView1.RowContextMenuStripNeeded += new System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventHandler(this.dataGridView1_RowContextMenuStripNeeded);
            this.dataGridView1.SelectionChanged += new System.EventHandler(this.dataGridView1_SelectionChanged);
            this.dataGridView1.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dataGridView1_CellContentClick);
            // 
            // contextMenu_catalogs
            // 
            this.contextMenu_catalogs.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem_add_catalog,
            this.ToolStripMenuItem_change_catalog,
            this.ToolStripMenuItem_del_catalog,
            this.toolStripSeparator1,
            this.ToolStripMenuItem_add_element,
            this.ToolStripMenuItem_insert_element});
            this.contextMenu_catalogs.Name = "contextMenuStrip1";
            this.contextMenu_catalogs.Size = new System.Drawing.Size(185, 120);
            // 
            // ToolStripMenuItem_add_catalog
            // 
            this.ToolStripMenuItem_add_catalog.Image = global::Catalog.Properties.Resources.add_cat;
            this.ToolStripMenuItem_add_catalog.Name = "ToolStripMenuItem_add_catalog";
            this.ToolStripMenuItem_add_catalog.Size = new System.Drawing.Size(184, 22);
            this.ToolStripMenuItem_add_catalog.Text = "Добавить каталог...";
            this.ToolStripMenuItem_add_catalog.Click += new System.EventHandler(this.ToolStripMenuItem_add_catalog_Click);
            // 
            // ToolStripMenuItem_change_catalog
            // 
            this.ToolStripMenuItem_change_catalog.Image = global::Catalog.Properties.Resources.edit_cat;
            this.ToolStripMenuItem_change_catalog.Name = "ToolStripMenuItem_change_catalog";
            this.ToolStripMenuItem_change_catalog.Size = new System.Drawing.Size(184, 22);
            this.ToolStripMenuItem_change_catalog.Text = "Изменить каталог...";
            this.ToolStripMenuItem_change_catalog.Click += new System.EventHandler(this.ToolStripMenuItem_change_catalog_Click);
            // 
            // ToolStripMenuItem_del_catalog
            // 
            this.ToolStripMenuItem_del_catalog.Image = global::Catalog.Properties.Resources.delete_cat;
            this.ToolStripMenuItem_del_catalog.Name = "ToolStripMenuItem_del_catalog";
            this.ToolStripMenuItem_del_catalog.Size = new System.Drawing.Size(184, 22);
            this.ToolStripMenuItem_del_catalog.Text = "Удалить каталог...";
            this.ToolStripMenuItem_del_catalog.Click += new System.EventHandler(this.ToolStripMenuItem_del_catalog_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(181, 6);
            // 
            // ToolStripMenuItem_add_element
            // 
            this.ToolStripMenuItem_add_element.Image = global::Catalog.Properties.Resources.add_elem;
            this.ToolStripMenuItem_add_element.Name = "ToolStripMenuItem_add_element";
            this.ToolStripMenuItem_add_element.Size = new System.Drawing.Size(184, 22);
            this.ToolStripMenuItem_add_element.Text = "Добавить элемент...";
            this.ToolStripMenuItem_add_element.Click += new System.EventHandler(this.ToolStripMenuItem_add_element_Click);
            // 
            // ToolStripMenuItem_insert_element
            // 
            this.ToolStripMenuItem_insert_element.Image = global::Catalog.Properties.Resources.paste;
            this.ToolStripMenuItem_insert_element.Name = "ToolStripMenuItem_insert_element";
            this.ToolStripMenuItem_insert_element.Size = new System.Drawing.Size(184, 22);
            this.ToolStripMenuItem_insert_element.Text = "Вставить";
            this.ToolStripMenuItem_insert_element.Click += new System.EventHandler(this.вставитьЭлементToolStripMenuItem_Click);
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.справочникиToolStripMenuItem,
            this.отчетыToolStripMenuItem,
            this.справкаToolStripMenuItem,
            this.справкаToolStripMenuItem1});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(866, 24);
            this.menuStrip1.TabIndex = 4;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // справочникиToolStripMenuItem
            // 
            this.справочникиToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem_corpusa});
            this.справочникиToolStripMenuItem.Name = "справочникиToolStripMenuItem";
            this.справочникиToolStripMenuItem.Size = new System.Drawing.Size(94, 20);
            this.справочникиToolStripMenuItem.Text = "Справочники";
            // 
            // ToolStripMenuItem_corpusa
            // 
            this.ToolStripMenuItem_corpusa.Image = global::Catalog.Properties.Resources.microshema;
            this.ToolStripMenuItem_corpusa.Name = "ToolStripMenuItem_corpusa";
            this.ToolStripMenuItem_corpusa.Size = new System.Drawing.Size(120, 22);
            this.ToolStripMenuItem_corpusa.Text = "Корпуса";
            this.ToolStripMenuItem_corpusa.Click += new System.EventHandler(this.ToolStripMenuItem_corpusa_Click);
            // 
            // отчетыToolStripMenuItem
            // 
            this.отчетыToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem_report_order,
            this.ToolStripMenuItem_report_order_excel});
            this.отчетыToolStripMenuItem.Name = "отчетыToolStripMenuItem";
            this.отчетыToolStripMenuItem.Size = new System.Drawing.Size(60, 20);
            this.отчетыToolStripMenuItem.Text = "Отчеты";
            // 
            // ToolStripMenuItem_report_order
            // 
            this.ToolStripMenuItem_report_order.Image = global::Catalog.Properties.Resources.report_order;
            this.ToolStripMenuItem_report_order.Name = "ToolStripMenuItem_report_order";
            this.ToolStripMenuItem_report_order.Size = new System.Drawing.Size(196, 22);
            this.ToolStripMenuItem_report_order.Text = "Заказ деталей...";
            this.ToolStripMenuItem_report_order.Visible = false;
            this.ToolStripMenuItem_report_order.Click += new System.EventHandler(this.ToolStripMenuItem_report_order_Click);
            // 
            // ToolStripMenuItem_report_order_excel
            // 
            this.ToolStripMenuItem_report_order_excel.Image = global::Catalog.Properties.Resources.report_order;
            this.ToolStripMenuItem_report_order_excel.Name = "ToolStripMenuItem_report_order_excel";
            this.ToolStripMenuItem_report_order_excel.Size = new System.Drawing.Size(196, 22);
            this.ToolStripMenuItem_report_order_excel.Text = "Заказ деталей (Excel)...";
            this.ToolStripMenuItem_report_order_excel.Click += new System.EventHandler(this.ToolStripMenuItem_report_order_excel_Click);
            // 
            // справкаToolStripMenuItem
            // 
            this.справкаToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripMenuItem_setings});
            this.справкаToolStripMenuItem.Name = "справкаToolStripMenuItem";
            this.справкаToolStripMenuItem.Size = new System.Drawing.Size(83, 20);
            this.справкаToolStripMenuItem.Text = "Параметры";
            // 
            // toolStripMenuItem_setings
            // 
            this.toolStripMenuItem_setings.Image = global::Catalog.Properties.Resources.advancedsettings;
            this.toolStripMenuItem_setings.Name = "toolStripMenuItem_setings";
            this.toolStripMenuItem_setings.Size = new System.Drawing.Size(143, 22);
            this.toolStripMenuItem_setings.Text = "Настройки...";
            this.toolStripMenuItem_setings.Click += new System.EventHandler(this.toolStripMenuItem_setings_Click);
            // 
            // справкаToolStripMenuItem1
            // 
            this.справкаToolStripMenuItem1.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem_help});
            this.справкаToolStripMenuItem1.Name = "справкаToolStripMenuItem1";
            this.справкаToolStripMenuItem1.Size = new System.Drawing.Size(65, 20);
            this.справкаToolStripMenuItem1.Text = "Справка";
            // 
            // ToolStripMenuItem_help
            // 
            this.ToolStripMenuItem_help.Name = "ToolStripMenuItem_help";
            this.ToolStripMenuItem_help.Size = new System.Drawing.Size(132, 22);
            this.ToolStripMenuItem_help.Text = "Помощь...";
            this.ToolStripMenuItem_help.Click += new System.EventHandler(this.ToolStripMenuItem_help_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox1.Controls.Add(this.pictureBox_korpus);
            this.groupBox1.Controls.Add(this.label_korpus);
            this.groupBox1.Location = new System.Drawing.Point(669, 39);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(185, 197);
            this.groupBox1.TabIndex = 5;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Корпус";
            // 
            // pictureBox_korpus
            // 
            this.pictureBox_korpus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.pictureBox_korpus.Location = new System.Drawing.Point(9, 41);
            this.pictureBox_korpus.Name = "pictureBox_korpus";
            this.pictureBox_korpus.Size = new System.Drawing.Size(170, 150);
            this.pictureBox_korpus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureBox_korpus.TabIndex = 1;
            this.pictureBox_korpus.TabStop = false;
            this.pictureBox_korpus.MouseLeave += new System.EventHandler(this.pictureBox_korpus_MouseLeave);
            this.pictureBox_korpus.MouseMove += new System.Windows.Forms.MouseEventHandler(this.pictureBox_korpus_MouseMove);
            this.pictureBox_korpus.MouseClick += new System.Windows.Forms.MouseEventHandler(this.pictureBox_korpus_MouseClick);
            // 
            // label_korpus
            // 
            this.label_korpus.AutoSize = true;
            this.label_korpus.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_korpus.Location = new System.Drawing.Point(6, 16);
            this.label_korpus.Name = "label_korpus";
            this.label_korpus.Size = new System.Drawing.Size(86, 16);
            this.label_korpus.TabIndex = 0;
            this.label_korpus.Text = "Название:";
            // 
            // groupBox2
            // 
            this.groupBox2.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox2.Controls.Add(this.comboBox_type_search);
            this.groupBox2.Controls.Add(this.textBox_search_elem);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Controls.Add(this.button_del_elem);
            this.groupBox2.Controls.Add(this.button_change_elem);
            this.groupBox2.Controls.Add(this.button_add_elem);
            this.groupBox2.Controls.Add(this.dataGridView1);
            this.groupBox2.Location = new System.Drawing.Point(221, 39);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(442, 411);
            this.groupBox2.TabIndex = 6;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Компоненты";
            // 
            // comboBox_type_search
            // 
            this.comboBox_type_search.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBox_type_search.FormattingEnabled = true;
            this.comboBox_type_search.Items.AddRange(new object[] {
            "По названию",
            "По корпусу",
            "По SMD коду"});
            this.comboBox_type_search.Location = new System.Drawing.Point(205, 15);
            this.comboBox_type_search.Name = "comboBox_type_search";
            this.comboBox_type_search.Size = new System.Drawing.Size(138, 21);
            this.comboBox_type_search.TabIndex = 1;
            this.toolTip1.SetToolTip(this.comboBox_type_search, "Фильтр поиска");
            this.comboBox_type_search.SelectedIndexChanged += new System.EventHandler(this.comboBox_type_search_SelectedIndexChanged);
            // 
            // textBox_search_elem
            // 
            this.textBox_search_elem.Location = new System.Drawing.Point(51, 16);
            this.textBox_search_elem.Name = "textBox_search_elem";
            this.textBox_search_elem.Size = new System.Drawing.Size(148, 20);
            this.textBox_search_elem.TabIndex = 0;
            this.toolTip1.SetToolTip(this.textBox_search_elem, "Строка поиска");
            this.textBox_search_elem.TextChanged += new System.EventHandler(this.textBox_search_elem_TextChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(6, 20);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(39, 13);
            this.label1.TabIndex = 7;
            this.label1.Text = "Поиск";
            // 
            // button_del_elem
            // 
            this.button_del_elem.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.button_del_elem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.button_del_elem.ImageIndex = 4;
            this.button_del_elem.ImageList = this.imageList1;
            this.button_del_elem.Location = new System.Drawing.Point(344, 380);
            this.button_del_elem.Name = "button_del_elem";
            this.button_del_elem.Size = new System.Drawing.Size(92, 23);
            this.button_del_elem.TabIndex = 6;
            this.button_del_elem.Text = "Удалить";
            this.toolTip1.SetToolTip(this.button_del_elem, "Удалить компонент");
            this.button_del_elem.UseVisualStyleBackColor = true;
            this.button_del_elem.Click += new System.EventHandler(this.button_del_elem_Click);
            // 
            // button_change_elem
            // 
            this.button_change_elem.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.button_change_elem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.button_change_elem.ImageIndex = 8;
            this.button_change_elem.ImageList = this.imageList1;
            this.button_change_elem.Location = new System.Drawing.Point(237, 380);
            this.button_change_elem.Name = "button_change_elem";
            this.button_change_elem.Size = new System.Drawing.Size(101, 23);
            this.button_change_elem.TabIndex = 5;
            this.button_change_elem.Text = "Изменить";
            this.toolTip1.SetToolTip(this.button_change_elem, "Изменить компонент");
            this.button_change_elem.UseVisualStyleBackColor = true;
            this.button_change_elem.Click += new System.EventHandler(this.button_change_elem_Click);
            // 
            // button_add_elem
            // 
            this.button_add_elem.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.button_add_elem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.button_add_elem.ImageIndex = 7;
            this.button_add_elem.ImageList = this.imageList1;
            this.button_add_elem.Location = new System.Drawing.Point(130, 380);
            this.button_add_elem.Name = "button_add_elem";
            this.button_add_elem.Size = new System.Drawing.Size(101, 23);
            this.button_add_elem.TabIndex = 4;
            this.button_add_elem.Text = "Добавить";
            this.toolTip1.SetToolTip(this.button_add_elem, "Добавить компонент");
            this.button_add_elem.UseVisualStyleBackColor = true;
            this.button_add_elem.Click += new System.EventHandler(this.button_add_elem_Click);
            // 
            // groupBox3
            // 
            this.groupBox3.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left)));
            this.groupBox3.Controls.Add(this.button_del_cat);
            this.groupBox3.Controls.Add(this.button_change_cat);
            this.groupBox3.Controls.Add(this.button_add_cat);
            this.groupBox3.Controls.Add(this.treeView1);
            this.groupBox3.Location = new System.Drawing.Point(4, 39);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(211, 411);
            this.groupBox3.TabIndex = 7;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Каталоги";
            // 
            // button_del_cat
            // 
            this.button_del_cat.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.button_del_cat.ImageIndex = 4;
            this.button_del_cat.ImageList = this.imageList1;
            this.button_del_cat.Location = new System.Drawing.Point(80, 380);
            this.button_del_cat.Name = "button_del_cat";
            this.button_del_cat.Size = new System.Drawing.Size(30, 23);
            this.button_del_cat.TabIndex = 5;
            this.toolTip1.SetToolTip(this.button_del_cat, "Удалить каталог");
            this.button_del_cat.UseVisualStyleBackColor = true;
            this.button_del_cat.Click += new System.EventHandler(this.button_del_cat_Click);
            // 
            // button_change_cat
            // 
            this.button_change_cat.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.button_change_cat.ImageIndex = 8;
            this.button_change_cat.ImageList = this.imageList1;
            this.button_change_cat.Location = new System.Drawing.Point(43, 380);
            this.button_change_cat.Name = "button_change_cat";
            this.button_change_cat.Size = new System.Drawing.Size(31, 23);
            this.button_change_cat.TabIndex = 4;
            this.toolTip1.SetToolTip(this.button_change_cat, "Изменить каталог");
            this.button_change_cat.UseVisualStyleBackColor = true;
            this.button_change_cat.Click += new System.EventHandler(this.button_change_cat_Click);
            // 
            // button_add_cat
            // 
            this.button_add_cat.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.button_add_cat.ImageIndex = 7;
            this.button_add_cat.ImageList = this.imageList1;
            this.button_add_cat.Location = new System.Drawing.Point(6, 380);
            this.button_add_cat.Name = "button_add_cat";
            this.button_add_cat.Size = new System.Drawing.Size(31, 23);
            this.button_add_cat.TabIndex = 3;
            this.toolTip1.SetToolTip(this.button_add_cat, "Добавить каталог");
            this.button_add_cat.UseVisualStyleBackColor = true;
            this.button_add_cat.Click += new System.EventHandler(this.button_add_cat_Click);
            // 
            // toolTip1
            // 
            this.toolTip1.IsBalloon = true;
            // 
            // contextMenu_datagrid
            // 
            this.contextMenu_datagrid.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem_edit,
            this.вырезатьВыделенныеToolStripMenuItem});
            this.contextMenu_datagrid.Name = "contextMenu_datagrid";
            this.contextMenu_datagrid.Size = new System.Drawing.Size(198, 48);
            // 
            // ToolStripMenuItem_edit
            // 
            this.ToolStripMenuItem_edit.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.ToolStripMenuItem_edit.Image = global::Catalog.Properties.Resources.pencil;
            this.ToolStripMenuItem_edit.Name = "ToolStripMenuItem_edit";
            this.ToolStripMenuItem_edit.Size = new System.Drawing.Size(197, 22);
            this.ToolStripMenuItem_edit.Text = "Редактировать...";
            this.ToolStripMenuItem_edit.Click += new System.EventHandler(this.ToolStripMenuItem_edit_Click);
            // 
            // вырезатьВыделенныеToolStripMenuItem
            // 
            this.вырезатьВыделенныеToolStripMenuItem.Image = global::Catalog.Properties.Resources.cut;
            this.вырезатьВыделенныеToolStripMenuItem.Name = "вырезатьВыделенныеToolStripMenuItem";
            this.вырезатьВыделенныеToolStripMenuItem.Size = new System.Drawing.Size(197, 22);
            this.вырезатьВыделенныеToolStripMenuItem.Text = "Вырезать выделенные";
            this.вырезатьВыделенныеToolStripMenuItem.Click += new System.EventHandler(this.вырезатьВыделенныеToolStripMenuItem_Click);
            // 
            // groupBox4
            // 
            this.groupBox4.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox4.Controls.Add(this.textBox_descript);
            this.groupBox4.Location = new System.Drawing.Point(669, 254);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(185, 106);
            this.groupBox4.TabIndex = 8;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "Описание";
            // 
            // textBox_descript
            // 
            this.textBox_descript.Location = new System.Drawing.Point(6, 19);
            this.textBox_descript.Multiline = true;
            this.textBox_descript.Name = "textBox_descript";
            this.textBox_descript.ReadOnly = true;
            this.textBox_descript.Size = new System.Drawing.Size(173, 74);
            this.textBox_descript.TabIndex = 0;
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(722, 405);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(75, 23);
            this.button1.TabIndex = 9;
            this.button1.Text = "button1";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Visible = false;
            this.button1.Click += new System.EventHandler(this.button1_Click_1);
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(866, 463);
            this.Controls.Add(this.groupBox4);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.menuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "Form1";
            this.Text = "Каталог радиодеталей";
            this.Load += new System.EventHandler(this.Form1_Load);
            this.Resize += new System.EventHandler(this.Form1_Resize);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).EndInit();
            this.contextMenu_catalogs.ResumeLayout(false);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox_korpus)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.contextMenu_datagrid.ResumeLayout(false);
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private System.Windows.Forms.TreeView treeView1;
        private System.Windows.Forms.DataGridView dataGridView1;
        private System.Windows.Forms.ContextMenuStrip contextMenu_catalogs;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_add_catalog;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_change_catalog;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_del_catalog;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_add_element;
        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem справочникиToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_corpusa;
        private System.Windows.Forms.ToolStripMenuItem справкаToolStripMenuItem;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Label label_korpus;
        private System.Windows.Forms.Button button_del_elem;
        private System.Windows.Forms.Button button_change_elem;
        private System.Windows.Forms.Button button_add_elem;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Button button_del_cat;
        private System.Windows.Forms.Button button_change_cat;
        private System.Windows.Forms.Button button_add_cat;
        private System.Windows.Forms.PictureBox pictureBox_korpus;
        private System.Windows.Forms.TextBox textBox_search_elem;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox comboBox_type_search;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.ContextMenuStrip contextMenu_datagrid;
        private System.Windows.Forms.ToolStripMenuItem вырезатьВыделенныеToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_insert_element;
        private System.Windows.Forms.ToolStripMenuItem toolStripMenuItem_setings;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.TextBox textBox_descript;
        private System.Windows.Forms.ToolStripMenuItem отчетыToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_report_order;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_edit;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_report_order_excel;
        private System.Windows.Forms.ToolStripMenuItem справкаToolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem_help;
    }
}
