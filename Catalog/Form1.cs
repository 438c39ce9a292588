/*
 * Runs the main window of a radio-component catalog stored in a database reached through the Sql
 * helper. The window has a catalog tree, a grid of the selected catalog's components, and a panel
 * with the package picture and the component description. A click on a tree node reloads the grid
 * through Form1_Load. Form1_Load binds a DataTable from Sql to bind_elem, cuts the bound columns
 * down to name and count, and then adds unbound columns at fixed positions that the click and
 * search handlers use by index. The current record of bind_elem fills the package panel. Edits
 * happen in dialog forms, and the grid is reloaded whenever a dialog returns OK.
 */
using MySql.Data.MySqlClient;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.IO;
using System.Diagnostics;

namespace Catalog
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Top node "Все компоненты". The handlers compare the selected node with it to block
        /// changing or deleting the top catalog and to block adding components to it.
        /// </summary>
        TreeNode root;
        /// <summary>
        /// Node last shown in bold. The next click resets its font so that only one node is bold at
        /// a time.
        /// </summary>
        TreeNode prev_select_node;
        /// <summary>
        /// Database helper shared by every handler on this form for reads of the tree, elements and
        /// packages and for deletes and moves.
        /// </summary>
        Sql sql = new Sql();
        /// <summary>
        /// Sits between each loaded element DataTable and dataGridView1. Its Position and Current
        /// pick the record that the edit, issue, restock and datasheet actions work on, and its
        /// Filter does the name and SMD search.
        /// </summary>
        BindingSource bind_elem = new BindingSource();
        /// <summary>
        /// Snapshots of rows cut from the grid. The insert handler moves them into another catalog.
        /// The list is replaced on each cut, and a non-empty list is what enables the insert menu
        /// item.
        /// </summary>
        List<ForCopy> copy_list = new List<ForCopy>();
        /// <summary>
        /// Shared settings object. It holds the saved window size and the index of the site used
        /// for datasheet searches.
        /// </summary>
        Settings settings = Settings.GetInstance();

        //Конструктор
        public Form1()
        {
            //Размер читаем до InitializeComponent: под Mono автомасштабирование вызывает Resize, который перезаписывает настройки
            string width_main = settings.width_main, height_main = settings.height_main;
            // The designer-built controls exist only after this call. Every use of treeView1, the
            // grid or the menus must come after it.
            InitializeComponent();
            try
            {
                // If either saved value does not parse, the exception is swallowed. The form then
                // keeps whatever size was reached before the failing line.
                this.Width = Int32.Parse(width_main);
                this.Height = Int32.Parse(height_main);
            }
            catch (Exception) {}

            //Сонфигурируем корневой элемент дерева
            NodeData root_nd =  new NodeData();   //Данные для корневого нода
            // The top node carries a parent id of 0, the same value passed to GetTree as the
            // starting level.
            root_nd.id_parent = 0;
            // Display text of the top catalog. All other catalog nodes come from the database.
            root = new TreeNode("Все компоненты");
            // Every tree node keeps its NodeData in Tag, and the handlers cast Tag back to
            // NodeData to get catalog ids and names.
            root.Tag = root_nd;
            // Index 0 of imageList1 is the icon the tree also uses by default for its nodes.
            root.ImageIndex = 0;
            
            //Формируем всё дерево
            root = sql.GetTree(root, 0);
            // GetTree returns the node that replaces root, so this reference is what the root
            // comparisons elsewhere test against.
            treeView1.Nodes.Add(root);

            //Комбобокс устанавливаем на поиск по названию
            comboBox_type_search.SelectedIndex = 0;

            //Картинкой корпуса делаем no image
            pictureBox_korpus.Image = Resource1.NoImage;

            //Mono не вызывает RowContextMenuStripNeeded: меню строк назначаем самой таблице
            dataGridView1.ContextMenuStrip = contextMenu_datagrid;

            //Привязали событие бинд элемента
            bind_elem.PositionChanged += bind_elem_PositionChanged;
        }

        //Событие изменения текущего рекорда на bindingSource
        private void bind_elem_PositionChanged(object sender, EventArgs e)
        {
            // Position is -1 and Current is null when the bound table has no rows or is being
            // replaced, so there is no record to read.
            if (bind_elem.Position < 0 || bind_elem.Current == null)
            {
                return;
            }

            //Получить информацию о текущем элементе (id корпуса) 
             int id_korp = (int)((DataRowView)bind_elem.Current).Row["id_korpus"];

             //получить данные о корпусе из бд
             DataTable dt_corpus = sql.GetCorpusById(id_korp); //таблица для информации о корпуса
             //Если запрос ничего не вернул, то выйти из функции
             if (dt_corpus.Rows.Count == 0)
             {
                 // When no package row matches the id, the label, description and picture keep
                 // their previous values.
                 return;
             }
             else
             {
                 //Вывести нужные данные
                 label_korpus.Text = "Название: " + dt_corpus.Rows[0]["name"].ToString();

                 // The description comes from the element row, not from the package row.
                 textBox_descript.Text = ((DataRowView)bind_elem.Current).Row["description"].ToString();

                 //Картинка корпуса (BLOB)
                 try
                 {
                     // The cast throws when the img field is DBNull or not a byte array, and the
                     // catch below then shows the NoImage picture.
                     byte[] data_img = (byte[])dt_corpus.Rows[0]["img"];
                     // BytesToImg in Sql turns the stored bytes into the Image shown in the
                     // stretched picture box.
                     pictureBox_korpus.Image = sql.BytesToImg(data_img);
                 }
                 catch (Exception) { pictureBox_korpus.Image = Resource1.NoImage; }
             }
        }

        /// <summary>
        /// Has an empty body. The designer attaches button1 to button1_Click_1, not to this method.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
        }

        //Нажатие на ноду в дереве каталога
        private void treeView1_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            // A mouse click does not always move the selection before this event fires, so the
            // node is selected here first. The rest of the method, and Form1_Load, read
            // SelectedNode.
            treeView1.SelectedNode = e.Node;

            // Each call creates a new bold Font from the tree's font for the clicked node.
            treeView1.SelectedNode.NodeFont = new Font(treeView1.Font, FontStyle.Bold);

            // Clicking the same node twice leaves it bold. Only a different earlier node gets its
            // normal font back.
            if ((prev_select_node != null) && (prev_select_node != treeView1.SelectedNode))
            {
                // Uses the tree font's own style, so the earlier node looks like every other node
                // again.
                prev_select_node.NodeFont = new Font(treeView1.Font, treeView1.Font.Style);
            }

            // Remembered so the next click can undo the bold.
            prev_select_node = treeView1.SelectedNode;

            //Заполнить таблицу
            Form1_Load(sender, new EventArgs());

            // A left click stops after the reload. A right click also sets up and shows the
            // catalog context menu at the pointer.
            if (e.Button == MouseButtons.Right) //Нажатие ПКМ по узлу дерева каталогов
            {
                    // The children of the clicked node are asked from the database, not from the
                    // TreeNode, to decide whether it is a leaf catalog.
                    NodeData nd = (NodeData)e.Node.Tag;
                    // Any returned row means the catalog has sub-catalogs.
                    DataTable dt = sql.GetTreeByIdParent(nd.id);

                    // This branch handles nodes other than the top one. The change and delete
                    // items are enabled only here.
                    if (treeView1.SelectedNode != root)
                    {
                        // Components may go only into catalogs without sub-catalogs, so both add
                        // and insert are disabled when child rows exist.
                        if (dt.Rows.Count > 0) //Определяем внутренний ли это узел (сненней мы не можем вставлять компоненты)
                        {
                            // Disabled because this catalog has sub-catalogs.
                            ToolStripMenuItem_add_element.Enabled = false;
                            // Insert is disabled for the same reason as add.
                            ToolStripMenuItem_insert_element.Enabled = false;
                        }
                        else
                        {
                            // A leaf catalog can take a new component.
                            ToolStripMenuItem_add_element.Enabled = true;

                            // Insert needs something cut earlier. An empty copy_list leaves it
                            // disabled.
                            if (copy_list.Count > 0)
                            {
                                // Enabled because copy_list holds cut rows.
                                ToolStripMenuItem_insert_element.Enabled = true;
                            }
                            else {
                                // Disabled because nothing has been cut yet.
                                ToolStripMenuItem_insert_element.Enabled = false;
                            }
                        }

                        // Any node can get a sub-catalog.
                        ToolStripMenuItem_add_catalog.Enabled = true;
                        // Enabled for every node except the top one.
                        ToolStripMenuItem_change_catalog.Enabled = true;
                        // Enabled for every node except the top one.
                        ToolStripMenuItem_del_catalog.Enabled = true;
                        // The e.X and e.Y coordinates are relative to the tree, so the menu opens
                        // at the click point.
                        contextMenu_catalogs.Show(treeView1, e.X, e.Y);
                    }
                    else //Нажатие ПКМ по корневому узлу
                    {
                        // The leaf test for the top node works as for any other node. With
                        // catalogs present below it, adding and inserting are disabled.
                        if (dt.Rows.Count > 0) //Определяем внутренний ли это узел (сненней мы не можем вставлять компоненты)
                        {
                            // Disabled because the top node has sub-catalogs.
                            ToolStripMenuItem_add_element.Enabled = false;
                            // Insert is disabled for the same reason as add.
                            ToolStripMenuItem_insert_element.Enabled = false;
                        }
                        else
                        {
                            // Reached only when no catalog has the top node's id as its parent.
                            ToolStripMenuItem_add_element.Enabled = true;

                            // The insert item depends on copy_list here as well.
                            if (copy_list.Count > 0)
                            {
                                // Enabled because copy_list holds cut rows.
                                ToolStripMenuItem_insert_element.Enabled = true;
                            }
                            else
                            {
                                // Disabled because nothing has been cut yet.
                                ToolStripMenuItem_insert_element.Enabled = false;
                            }
                        }

                        // A new catalog can always be created under the top node.
                        ToolStripMenuItem_add_catalog.Enabled = true;
                        // The top catalog cannot be renamed from the menu.
                        ToolStripMenuItem_change_catalog.Enabled = false;
                        // The top catalog cannot be deleted from the menu.
                        ToolStripMenuItem_del_catalog.Enabled = false;
                        // Opens the menu at the click point, with the item states set above.
                        contextMenu_catalogs.Show(treeView1, e.X, e.Y);
                    }
            }
        }

        //Нажатие на кнопку добавить каталог
        private void ToolStripMenuItem_add_catalog_Click(object sender, EventArgs e)
        {
            // The dialog gets the whole tree. Where the new catalog goes is decided inside
            // AddTreeNode from the tree it is given.
            AddTreeNode d = new AddTreeNode(treeView1);
            // The modal call blocks until the dialog closes. Its result is not checked here.
            d.ShowDialog();
        }

        //Нажатие на удалить каталог
        private void ToolStripMenuItem_del_catalog_Click(object sender, EventArgs e)
        {
            // With nothing selected there is no catalog to delete, so the handler does nothing.
            if (treeView1.SelectedNode == null) { return; }

            // The delete runs only on an explicit Yes.
            if (MessageBox.Show("Удалить каталог?", "Удаление...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {            
                // The database row goes first. The TreeNode is removed after it, so a failing
                // delete leaves the tree unchanged.
                sql.DeleteTreeNode(treeView1.SelectedNode);

                // The parent is read before removal, because a removed node no longer has a
                // parent.
                TreeNode tn = treeView1.SelectedNode.Parent;
                // A null parent means a top-level node held directly in treeView1.Nodes.
                if (tn != null)
                {
                    // Removes the node from its parent catalog.
                    tn.Nodes.Remove(treeView1.SelectedNode);
                }
                else {
                    // Removes a top-level node from the tree itself.
                    treeView1.Nodes.Remove(treeView1.SelectedNode);
                }
                
            }

        }

        //Нажатие на плюсик в дереве каталогов
        private void treeView1_AfterExpand(object sender, TreeViewEventArgs e)
        {
        }

        /// <summary>
        /// Has an empty body. Only the event hookup from the designer uses it.
        /// </summary>
        private void treeView1_AfterCollapse(object sender, TreeViewEventArgs e)
        {
        }

        //Нажатие на корпуса
        private void ToolStripMenuItem_corpusa_Click(object sender, EventArgs e)
        {
            // The Corpusa dialog is opened with no arguments. Its result is not checked and the
            // grid is not reloaded afterwards.
            Corpusa wnd = new Corpusa();
            // Modal call, so the main window waits for it to close.
            wnd.ShowDialog();
        }

        //Событие нажарие на каталог (дерево)
        private void Form1_Load(object sender, EventArgs e)
        {
            ////Таблица содержащая компоненты каталога
            DataTable dt = null;

            
            //Под Mono кнопочная ячейка, если она текущая, "покидается" уже после удаления своего столбца: снимаем текущую ячейку заранее
            dataGridView1.CurrentCell = null;
            // Removes the unbound columns from the last load. With no columns left, the grid
            // rebuilds the bound columns when a data source is assigned.
            dataGridView1.Columns.Clear();
            //Заполняем таблицу (dataGridView) компонентами
            try
            {
                // Returning here leaves the grid with no columns, which is what the window shows
                // before any catalog has been chosen.
                if (treeView1.SelectedNode == null) { return; }

                // The new NodeData is discarded, because the next line replaces it with the Tag
                // object.
                NodeData nd = new NodeData();
                // Tag holds the NodeData stored when the node was created.
                nd = (NodeData)treeView1.SelectedNode.Tag;
                // Any exception from the database query leads to the connection warning below and
                // leaves the grid empty.
                dt = sql.GetAllElementsByIdCatalog(nd.id);
            }
            catch (Exception) { MessageBox.Show("Не удалось загрузить таблицу Элементы. Проверьте сетевое подключение", "Ошибка соединения", MessageBoxButtons.OK, MessageBoxIcon.Warning); return; }

            // Replacing the DataSource resets Position. This can raise PositionChanged and update
            // the package panel.
            bind_elem.DataSource = dt;
            // Setting the grid's source every time makes it generate the bound columns again after
            // the Clear above.
            dataGridView1.DataSource = bind_elem;
            // Makes sure the bound columns exist and that a column sits at index 4, so the fixed
            // RemoveAt positions below hit the intended columns.
            MonoGridColumns();

            //Убирем лишние столбцы
            dataGridView1.Columns.RemoveAt(0);
            // Each removal shifts later columns one step to the left, so the indexes in this
            // sequence depend on their order. The method expects exactly two columns to remain,
            // name and count, because the next added column is filled at index 2.
            dataGridView1.Columns.RemoveAt(5);
            // Index taken after the earlier removals have shifted the columns.
            dataGridView1.Columns.RemoveAt(4);
            // Index taken after the earlier removals have shifted the columns.
            dataGridView1.Columns.RemoveAt(3);
            // The same index is removed twice because the second column slides into the place of
            // the first.
            dataGridView1.Columns.RemoveAt(3);
            // Index taken after the earlier removals have shifted the columns.
            dataGridView1.Columns.RemoveAt(2);
            // Index taken after the earlier removals have shifted the columns.
            dataGridView1.Columns.RemoveAt(3);
            // Last of the eight removals. After it only name and count remain.
            dataGridView1.Columns.RemoveAt(2);
            
            // Column 0 is the bound name.
            dataGridView1.Columns[0].HeaderText = "Название";
            // Column 1 is the bound count.
            dataGridView1.Columns[1].HeaderText = "Кол-во";
            // Width in pixels, narrower than the default for a short number.
            dataGridView1.Columns[1].Width = 50;

            //Задаем кобфигурацию для столбца "Даташит"
            DataGridViewLinkCell linkCell = new DataGridViewLinkCell();
            // An unbound link column. Its cells get text below and are not tied to any data field.
            DataGridViewColumn datasheetColumn = new DataGridViewColumn(linkCell);
            // Header text of the datasheet column.
            datasheetColumn.HeaderText = "Даташит";
            // Width in pixels.
            datasheetColumn.Width = 70;
            // Appended at index 2. After the later inserts it ends up at index 4, which is where
            // CellContentClick looks for it.
            dataGridView1.Columns.Add(datasheetColumn);

            //Заполняем столбец "Даташит"
            for (int i = 0; i < bind_elem.Count; i++)
            {
              // Grid row i and table row i are taken to be the same record. Any non-null datasheet
              // blob shows as "Есть", and a null one as "На сайте", meaning a web search.
              if (dt.Rows[i]["datasheet"] != DBNull.Value)
                {
                    // Marks a stored datasheet.
                    dataGridView1[2, i].Value = "Есть";
                }
                else
                {
                    // Marks that a web search will be used instead.
                    dataGridView1[2, i].Value = "На сайте";
                }
            }

            // Writing the row number into each row's Tag lets the cut handler find the bind_elem
            // record of any selected row.
            for (int i = 0; i < bind_elem.Count; i++)
            {
                //В каждую строку dataGridView запоминаем значение счётчика
                dataGridView1.Rows[i].Tag = i;
            }

            //Запрещаем сортировку для каждого столбца
            for (int i = 0; i < dataGridView1.Columns.Count; i++)
            {
                // Sorting is disabled for the columns present at this point. Because of this the
                // grid row order keeps matching the bind_elem order that the Tag indexes and the
                // [column, row] writes depend on.
                dataGridView1.Columns[i].SortMode = DataGridViewColumnSortMode.NotSortable;
            }

            //Добавляем столбец "Выдача"
            DataGridViewButtonCell buttonDecrCell = new DataGridViewButtonCell();
            // A button column for issuing stock. CellContentClick handles it once it has moved to
            // index 5.
            DataGridViewColumn decColumn = new DataGridViewColumn(buttonDecrCell);
            // Header text of the issue column.
            decColumn.HeaderText = "Выдача";
            // Width in pixels.
            decColumn.Width = 60;
            // Appended at index 3, right after the datasheet column.
            dataGridView1.Columns.Add(decColumn);

            for (int i = 0; i < bind_elem.Count; i++)
            {
                // Index 3 is the issue column at this point. Each row gets the button caption.
                dataGridView1[3, i].Value = "Выдать";
            }

            //Добавляем столбец "Пополнение"
            DataGridViewButtonCell buttonIncrCell = new DataGridViewButtonCell();
            // A button column for restocking. It ends up at index 6 after the later inserts.
            DataGridViewColumn incrColumn = new DataGridViewColumn(buttonIncrCell);
            // Header text of the restock column.
            incrColumn.HeaderText = "Пополнение";
            // Width in pixels.
            incrColumn.Width = 70;
            // Appended at index 4 for now.
            dataGridView1.Columns.Add(incrColumn);

            for (int i = 0; i < bind_elem.Count; i++)
            {
                // Index 4 is the restock column at this point. Each row gets the button caption.
                dataGridView1[4, i].Value = "Пополнить";
            }
            
            //Добавляем столбец "№ ячейки"
            DataGridViewTextBoxCell smdTbCell = new DataGridViewTextBoxCell();
            // The cell number is shown in an unbound text column, not as a bound field.
            DataGridViewColumn numcellColumn = new DataGridViewColumn(smdTbCell);
            // Header text of the cell number column.
            numcellColumn.HeaderText = "№ ячейки";
            // Width in pixels.
            numcellColumn.Width = 60;
            // Inserting at 2 shifts datasheet, issue and restock to 3, 4 and 5.
            dataGridView1.Columns.Insert(2, numcellColumn);

            //Заполняем столбец № ячейки
            for (int i = 0; i < bind_elem.Count; i++)
            {
                // ToString turns a DBNull cell number into an empty string.
                dataGridView1[2, i].Value = dt.Rows[i]["num_cell"].ToString();
            }

            //Если компонентов нет в выбранном каталоге, то вывести корпус No Image
            if (bind_elem.Current != null)
            {
                // Fills the package panel for the first record at once, because rebuilding the
                // columns may not move Position.
                bind_elem_PositionChanged(sender, e);
            }
            else
            {
                // An empty catalog clears the description.
                textBox_descript.Text = "";
                // Resets the label to its caption without a package name.
                label_korpus.Text = "Название:";
                // Shows the placeholder picture, because there is no package to show.
                pictureBox_korpus.Image = Resource1.NoImage;
            }

            //Добавляем столбец "SMD код"
            DataGridViewTextBoxCell smdTbCell1 = new DataGridViewTextBoxCell();
            // A second inserted column for the SMD code.
            DataGridViewColumn smdColumn = new DataGridViewColumn(smdTbCell1);
            // Header text of the SMD column.
            smdColumn.HeaderText = "SMD код";
            // Width in pixels.
            smdColumn.Width = 60;
            // Inserting at 3 gives the final layout: 0 name, 1 count, 2 cell number, 3 SMD, 4
            // datasheet, 5 issue, 6 restock. The threshold column added next becomes 7.
            dataGridView1.Columns.Insert(3, smdColumn);

            //Заполняем столбец SMD
            for (int i = 0; i < bind_elem.Count; i++)
            {
                // DBNull becomes an empty string here too.
                dataGridView1[3, i].Value = dt.Rows[i]["smd"].ToString();
            }

            //Добавляем столбец "Порог заказа"
            DataGridViewTextBoxCell porogTbCell = new DataGridViewTextBoxCell();
            // The order threshold is shown as an unbound text column.
            DataGridViewColumn porogColumn = new DataGridViewColumn(porogTbCell);
            // Header text of the threshold column.
            porogColumn.HeaderText = "Порог заказа";
            // Width in pixels.
            porogColumn.Width = 90;
            // Appended last, so it lands at index 7.
            dataGridView1.Columns.Add(porogColumn);

            //Заполняем столбец Порог заказа
            for (int i = 0; i < bind_elem.Count; i++)
            {
                // The threshold text is written to index 7, which matches the final layout.
                dataGridView1[7, i].Value = dt.Rows[i]["porog"].ToString();
            }

            // RGB values of the yellow used for row highlighting.
            Color yellow = Color.FromArgb(  245, 210, 88); //цвет для подсветки - жёлтый
            // RGB values of the second highlight color.
            Color red = Color.FromArgb(249, 142, 156);     //цвет для подсветки - красный

            //Раскраска, если достигнули порога заказа
            for (int i = 0; i < bind_elem.Count; i++)
            {
                // Rows with no threshold are never highlighted.
                if (dt.Rows[i]["porog"] != DBNull.Value)
                {
                    // The direct casts require porog and count to arrive as 32-bit integers.
                    int porog = (int)dt.Rows[i]["porog"];
                    // Current stock of the component.
                    int count = (int)dt.Rows[i]["count"];

                    // Example: count 3 with threshold 10 turns the row yellow, while count 10 with
                    // threshold 10 does not.
                    if (count < porog)
                    {
                        // Setting the row's default style colors every cell of that row.
                        dataGridView1.Rows[i].DefaultCellStyle.BackColor = yellow;
                    }
                }
            }
        }

        //Под Mono столбцы после Columns.Clear() не создаются заново, а для byte[] ("datasheet") не создаются вовсе:
        //привязываем таблицу заново и ставим пустой столбец на место "datasheet", чтобы удаление по позициям совпало
        private void MonoGridColumns()
        {
            // Having no columns after the source was assigned means the grid did not regenerate
            // them. Clearing and setting DataSource again forces the bound columns to be rebuilt.
            if (dataGridView1.Columns.Count == 0)
            {
                // Detaches the grid from its data source.
                dataGridView1.DataSource = null;
                // Attaching bind_elem again makes the grid create the bound columns.
                dataGridView1.DataSource = bind_elem;
            }
            // Looks up the column by name. A placeholder is added only when the grid built no
            // datasheet column itself.
            if (!dataGridView1.Columns.Contains("datasheet"))
            {
                // An unnamed text column at position 4 stands where the byte-array column would
                // be, so the shared removal sequence removes it like the real one.
                dataGridView1.Columns.Insert(4, new DataGridViewTextBoxColumn());
            }
        }

        //Перегрузка функции обновления (для поисковик)
        private void Form1_Load(DataTable dt)
        {
            //Под Mono кнопочная ячейка, если она текущая, "покидается" уже после удаления своего столбца: снимаем текущую ячейку заранее
            dataGridView1.CurrentCell = null;
            // Same reset as the catalog overload, but the rows come from the DataTable given by
            // the caller instead of the selected node.
            dataGridView1.Columns.Clear();
            //Заполняем таблицу (dataGridView) компонентами
            try
            {
                // Unlike the other overload, a null or malformed table ends in the catch below,
                // which shows the exception message.
                bind_elem.DataSource = dt;
                // Assigning bind_elem again makes the grid rebuild the bound columns for the new
                // table.
                dataGridView1.DataSource = bind_elem;
                // The same column fixes as in the catalog load, so the removal positions below
                // match.
                MonoGridColumns();

                //Убирем лишние столбцы
                dataGridView1.Columns.RemoveAt(0);
                // This is the same eight-step removal as in the catalog overload. The search table
                // must have the same column order as GetAllElementsByIdCatalog, or the wrong
                // columns disappear.
                dataGridView1.Columns.RemoveAt(5);
                // Index taken after the earlier removals have shifted the columns.
                dataGridView1.Columns.RemoveAt(4);
                // Index taken after the earlier removals have shifted the columns.
                dataGridView1.Columns.RemoveAt(3);
                // The same index is removed twice because the second column slides into the place
                // of the first.
                dataGridView1.Columns.RemoveAt(3);
                // Index taken after the earlier removals have shifted the columns.
                dataGridView1.Columns.RemoveAt(2);
                // Index taken after the earlier removals have shifted the columns.
                dataGridView1.Columns.RemoveAt(3);
                // Last removal. Only name and count remain.
                dataGridView1.Columns.RemoveAt(2);

                // Column 0 is the bound name.
                dataGridView1.Columns[0].HeaderText = "Название";
                // Column 1 is the bound count.
                dataGridView1.Columns[1].HeaderText = "Кол-во";
                // Width in pixels.
                dataGridView1.Columns[1].Width = 50;

                //Задаем кобфигурацию для столбца "Даташит"
                DataGridViewLinkCell linkCell = new DataGridViewLinkCell();
                // A link column that ends up at index 4, as in the catalog load.
                DataGridViewColumn datasheetColumn = new DataGridViewColumn(linkCell);
                // Header text of the datasheet column.
                datasheetColumn.HeaderText = "Даташит";
                // Width in pixels.
                datasheetColumn.Width = 70;
                // Appended at index 2 for now.
                dataGridView1.Columns.Add(datasheetColumn);

                //Заполняем столбец "Даташит"
                for (int i = 0; i < bind_elem.Count; i++)
                {
                    // A stored blob shows as "Есть" and a null one as "На сайте".
                    if (dt.Rows[i]["datasheet"] != DBNull.Value)
                    {
                        // Marks a stored datasheet.
                        dataGridView1[2, i].Value = "Есть";
                    }
                    else
                    {
                        // Marks that a web search will be used instead.
                        dataGridView1[2, i].Value = "На сайте";
                    }
                }

                // Row numbers go into Tag so the cut handler can map search results back to
                // bind_elem.
                for (int i = 0; i < bind_elem.Count; i++)
                {
                    //В каждую строку dataGridView запоминаем значение счётчика
                    dataGridView1.Rows[i].Tag = i;
                }

                //Запрещаем сортировку для каждого столбца
                for (int i = 0; i < dataGridView1.Columns.Count; i++)
                {
                    // Keeps the grid order equal to the bind_elem order for the columns present at
                    // this point.
                    dataGridView1.Columns[i].SortMode = DataGridViewColumnSortMode.NotSortable;
                }

                //Добавляем столбец "Выдача"
                DataGridViewButtonCell buttonDecrCell = new DataGridViewButtonCell();
                // The issue button column, final index 5.
                DataGridViewColumn decColumn = new DataGridViewColumn(buttonDecrCell);
                // Header text of the issue column.
                decColumn.HeaderText = "Выдача";
                // Width in pixels.
                decColumn.Width = 60;
                // Appended at index 3 for now.
                dataGridView1.Columns.Add(decColumn);

                for (int i = 0; i < bind_elem.Count; i++)
                {
                    // Index 3 holds the issue column until the inserts below.
                    dataGridView1[3, i].Value = "Выдать";
                }

                //Добавляем столбец "Пополнение"
                DataGridViewButtonCell buttonIncrCell = new DataGridViewButtonCell();
                // The restock button column, final index 6.
                DataGridViewColumn incrColumn = new DataGridViewColumn(buttonIncrCell);
                // Header text of the restock column.
                incrColumn.HeaderText = "Пополнение";
                // Width in pixels.
                incrColumn.Width = 70;
                // Appended at index 4 for now.
                dataGridView1.Columns.Add(incrColumn);

                for (int i = 0; i < bind_elem.Count; i++)
                {
                    // Index 4 holds the restock column until the inserts below.
                    dataGridView1[4, i].Value = "Пополнить";
                }

                //Добавляем столбец "№ ячейки"
                DataGridViewTextBoxCell smdTbCell = new DataGridViewTextBoxCell();
                // Inserted at 2, which shifts the columns added above one place to the right.
                DataGridViewColumn numcellColumn = new DataGridViewColumn(smdTbCell);
                // Header text of the cell number column.
                numcellColumn.HeaderText = "№ ячейки";
                // Width in pixels.
                numcellColumn.Width = 60;
                // The cell number column takes position 2.
                dataGridView1.Columns.Insert(2, numcellColumn);

                //Заполняем столбец № ячейки
                for (int i = 0; i < bind_elem.Count; i++)
                {
                    // A null cell number shows as empty text.
                    dataGridView1[2, i].Value = dt.Rows[i]["num_cell"].ToString();
                }

                //Обновляем описание компонента
                if (bind_elem.Current != null)
                {
                    // Unlike the catalog overload, this only refreshes the description. The
                    // package label and picture keep their earlier values until PositionChanged
                    // fires.
                    textBox_descript.Text = ((DataRowView)bind_elem.Current).Row["description"].ToString();
                }

                //Добавляем столбец "SMD код"
                DataGridViewTextBoxCell smdTbCell1 = new DataGridViewTextBoxCell();
                // Inserted at 3, giving the same final layout as the catalog load.
                DataGridViewColumn smdColumn = new DataGridViewColumn(smdTbCell1);
                // Header text of the SMD column.
                smdColumn.HeaderText = "SMD код";
                // Width in pixels.
                smdColumn.Width = 60;
                // The SMD column takes position 3.
                dataGridView1.Columns.Insert(3, smdColumn);

                //Заполняем столбец SMD
                for (int i = 0; i < bind_elem.Count; i++)
                {
                    // A null SMD code shows as empty text.
                    dataGridView1[3, i].Value = dt.Rows[i]["smd"].ToString();
                }

                //Добавляем столбец "Порог заказа"
                DataGridViewTextBoxCell porogTbCell = new DataGridViewTextBoxCell();
                // The threshold column is appended last and lands at index 7.
                DataGridViewColumn porogColumn = new DataGridViewColumn(porogTbCell);
                // Header text of the threshold column.
                porogColumn.HeaderText = "Порог заказа";
                // Width in pixels.
                porogColumn.Width = 90;
                // Appended at index 7.
                dataGridView1.Columns.Add(porogColumn);

                //Заполняем столбец Порог заказа
                for (int i = 0; i < bind_elem.Count; i++)
                {
                    // The threshold text goes to index 7.
                    dataGridView1[7, i].Value = dt.Rows[i]["porog"].ToString();
                }

                // RGB values of the yellow used for row highlighting.
                Color yellow = Color.FromArgb(245, 210, 88); //цвет для подсветки - жёлтый
                // RGB values of the second highlight color.
                Color red = Color.FromArgb(249, 142, 156);     //цвет для подсветки - красный

                //Раскраска, если достигнули порога заказа
                for (int i = 0; i < bind_elem.Count; i++)
                {
                    // Rows without a threshold stay uncolored.
                    if (dt.Rows[i]["porog"] != DBNull.Value)
                    {
                        // The casts need int columns. Any other type ends in the catch below.
                        int porog = (int)dt.Rows[i]["porog"];
                        // Current stock of the component.
                        int count = (int)dt.Rows[i]["count"];

                        // Stock strictly below the threshold triggers the highlight.
                        if (count < porog)
                        {
                            // Colors the whole row.
                            dataGridView1.Rows[i].DefaultCellStyle.BackColor = yellow;
                        }
                    }
                }
            }
            catch (Exception ex) { MessageBox.Show(ex.Message); }
        }



        //Нажатие на кнопку добавить элемент
        private void ToolStripMenuItem_add_element_Click(object sender, EventArgs e)
        {
            // Components go into the selected catalog, so nothing happens without a selection.
            if (treeView1.SelectedNode == null) { return; }

            // The dialog gets the catalog id the new component will belong to.
            NodeData nd = (NodeData)treeView1.SelectedNode.Tag;
            // This menu path trusts the enabled state set on right click and does not repeat the
            // leaf check that the button handler makes.
            AddElement wnd = new AddElement(nd.id);
            // Only OK triggers a reload, so a cancelled dialog leaves the grid unchanged.
            if (wnd.ShowDialog() == DialogResult.OK)
            {
                // Rebuilds the grid for the selected node, which picks up the new row.
                Form1_Load(sender, e);
            }
        }

        /// <summary>
        /// Has an empty body. Only the designer hookup uses it.
        /// </summary>
        private void dataGridView1_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
        }

        //Клик по ячейке в таблице элементов (в датагриде)
        private void dataGridView1_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            //Клик по загрузке даташит
            if (e.ColumnIndex == 4)
            {
                // Stays null until the cast below succeeds.
                byte[] data_pdf = null;
                // The component name is the search text for the web fallback. It is taken from the
                // current record, which a click on a cell normally makes the clicked row.
                string val = ((DataRowView)bind_elem.Current).Row["name"].ToString();

                try
                {
                    // The cast throws when the datasheet field is DBNull. The catch then handles
                    // the missing datasheet by opening a web search.
                    data_pdf = (byte[])((DataRowView)bind_elem.Current).Row["datasheet"];
                }
                ///Даташита нет ищем в интернете по запросу
                catch (Exception)
                {
                    // Starting a URL as the FileName lets the system open it with its default
                    // handler.
                    Process process = new Process();

                    // Stays 0, the Google search, when the setting does not parse.
                    int ind = 0;
                    try
                    {
                        // The site choice comes from the settings as a string index.
                        ind = Int32.Parse(settings.ind_site_datasheet);
                    }
                    catch (Exception) { }

                    // Index 1 selects a datasheet catalogue site.
                    if (ind == 1) {
                        // The component name is appended to the query as it is.
                        process.StartInfo.FileName = "http://www.alldatasheet.com/view.jsp?Searchword=" + val;
                    }
                    else if (ind == 0)
                    {
                        // Index 0 selects Google.
                        process.StartInfo.FileName = "https://www.google.ru/#q=" + val;
                    }
                    else if (ind == 2)
                    {
                        // Index 2 selects Yandex. Any other value leaves FileName empty, so Start
                        // fails and the message below appears.
                        process.StartInfo.FileName = "http://yandex.ru/yandsearch?text=" + val;
                    }

                    // Asks for a normal, non-minimized window.
                    process.StartInfo.WindowStyle = ProcessWindowStyle.Normal;
                    try
                    {
                        // Fails when no handler is registered for the URL or when FileName is
                        // empty.
                        process.Start();
                    }
                    catch (Exception)
                    {
                        // Points the user to the site setting, which is the one choice this code
                        // controls.
                        MessageBox.Show("Не удалось открыть браузер в системе. Проверьте в настройках сайт для поиска", "Ошибка открытия", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                    // The datasheet file steps below need data_pdf, which is still null on this
                    // path.
                    return;
                }

                //Своё имя файла на каждый просмотр: прежний может быть занят программой просмотра
                string tmp_pdf = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() + ".pdf");
                // FileMode.Create creates the file, or overwrites it if the random name already
                // exists.
                FileStream fs_pdf = new FileStream(tmp_pdf, FileMode.Create);
                // Writes the whole blob in one call.
                fs_pdf.Write(data_pdf, 0, data_pdf.Length);
                // The file is closed before the viewer starts, so the viewer can open it.
                fs_pdf.Close();

                //Запустить с этим файлом программу просмотра
                Process process_pdf = new Process();
                // Starting the .pdf path hands it to whatever program the system has associated
                // with that extension.
                process_pdf.StartInfo.FileName = tmp_pdf;
                // Asks for a normal, non-minimized window.
                process_pdf.StartInfo.WindowStyle = ProcessWindowStyle.Normal;
                try
                {
                    // Throws when no program is associated with .pdf files.
                    process_pdf.Start();
                }
                catch (Exception)
                {
                    // The message asks the user to install a PDF viewer.
                    MessageBox.Show("Установите программу для просмотра PDF файлов", "Ошибка открытия", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }

            //Клик по выдачи
            else if (e.ColumnIndex == 5)
            {
                // Column 5 is the issue button in the final layout. The id of the current record
                // goes to the dialog.
                int id = (int)((DataRowView)bind_elem.Current).Row["id"];

                // The dialog is created with the component id and lowers the stock itself.
                DecreaseComponent d = new DecreaseComponent(id);
                // Reloads on OK so that the count and the threshold coloring show the new stock.
                if (d.ShowDialog() == DialogResult.OK)
                {
                    // Rebuilds the grid for the selected catalog.
                    Form1_Load(sender, new EventArgs());
                }

            }

            //Клик по пополнению
            else if (e.ColumnIndex == 6)
            {
                // Column 6 is the restock button. It works like the issue button with
                // IncreaseComponent.
                int id = (int)((DataRowView)bind_elem.Current).Row["id"];
                // The dialog is created with the component id and raises the stock itself.
                IncreaseComponent i = new IncreaseComponent(id);
                // Reloads on OK so the new count and coloring show.
                if (i.ShowDialog() == DialogResult.OK)
                {
                    // Rebuilds the grid for the selected catalog.
                    Form1_Load(sender, new EventArgs());
                }
            }
            
        }

        /// <summary>
        /// Has an empty body. Package details follow bind_elem.PositionChanged, not this event.
        /// </summary>
        private void dataGridView1_SelectionChanged(object sender, EventArgs e)
        {
        }

        //Событие измения текста в поисковике
        private void textBox_search_elem_TextChanged(object sender, EventArgs e)
        {
            // Writing Text from inside TextChanged raises the event again when the value changes.
            // The trim removes leading spaces before any filter is built.
            textBox_search_elem.Text = textBox_search_elem.Text.TrimStart();

            //НЕ работает SQL'ский символ '
            if (textBox_search_elem.Text.Contains("'"))
            {
                // Shows a 2000 ms balloon near the search box.
                toolTip1.Show("Запрещенный символ \'", textBox_search_elem, 2000);
                // Shows the same balloon again.
                toolTip1.Show("Запрещенный символ \'", textBox_search_elem, 2000);
                // Removing every apostrophe runs this handler again with clean text, and that call
                // builds the filter. The filters below put the text inside single quotes.
                textBox_search_elem.Text = textBox_search_elem.Text.Replace("'", "");
                // Puts the caret at the end, since replacing Text moves it.
                textBox_search_elem.SelectionStart = textBox_search_elem.Text.Length;
                // The filtering is left to the nested call raised by the Text change.
                return;
            }
            
            //Если выбрали поиск по имени
            if (comboBox_type_search.SelectedIndex == 0)
            {
                // Example: typing BC5 gives the filter name Like '*BC5*', which keeps every name
                // containing BC5. The search runs in memory on the loaded table.
                bind_elem.Filter = "name Like '*" + textBox_search_elem.Text + "*'"; 
            }
            //Если выбрали поиск по корпуса
            else if (comboBox_type_search.SelectedIndex == 1)
            {
                // Package search goes to the database instead of filtering locally. Empty text
                // restores the selected catalog's full list.
                if (textBox_search_elem.Text == "")
                {
                    // Reloads the selected catalog.
                    Form1_Load(sender, e);
                    // Skips the package search.
                    return;
                }
                // The rows come from all catalogs whose elements match the package name, not only
                // from the selected one.
                DataTable dt = sql.SearchElementByNameKorpus(textBox_search_elem.Text);

                // The DataTable overload rebuilds the whole grid around these rows.
                Form1_Load(dt);   
            }
            //Если выбрали поиск по SMD коду
            else if (comboBox_type_search.SelectedIndex == 2)
            {
                // Same in-memory filter as the name search, applied to the smd field.
                bind_elem.Filter = "smd Like '*" + textBox_search_elem.Text + "*'"; 
            }


            // RGB values of the yellow used for row highlighting.
            Color yellow = Color.FromArgb(245, 210, 88); //цвет для подсветки - жёлтый
            // RGB values of the second highlight color.
            Color red = Color.FromArgb(249, 142, 156);     //цвет для подсветки - красный

            //Обновляем столбец Даташит
            for (int i = 0; i < bind_elem.Count; i++)
            {
                // Unbound cells belong to grid row positions, not to records. After filtering, row
                // i shows a different record, so every unbound column is rewritten from
                // bind_elem[i].
                if(((DataRowView)bind_elem[i])["datasheet"] != DBNull.Value)
                {
                    // Column 4 is the datasheet column in the final layout.
                    dataGridView1[4, i].Value = "Есть";
                }
                else
                {
                    // A null blob means a web search.
                    dataGridView1[4, i].Value = "На сайте";
                }

                //Обновляем выдачу и пополнение
                dataGridView1[5, i].Value = "Выдать";
                // The button captions are written again for the rows that remain after filtering.
                dataGridView1[6, i].Value = "Пополнить";

                //Обновляем номер ячейки
                dataGridView1[2, i].Value = ((DataRowView)bind_elem[i])["num_cell"].ToString();

                //Обновляем SMD код
                dataGridView1[3, i].Value = ((DataRowView)bind_elem[i])["smd"].ToString();

                //Обновляем порог заказа
                dataGridView1[7, i].Value = ((DataRowView)bind_elem[i])["porog"].ToString();

                //Обновляем раскраску "порога заказа"
                if (((DataRowView)bind_elem[i])["porog"] != DBNull.Value)
                {
                    // Uses the same int casts and the same rule as the load methods.
                    int porog = (int)((DataRowView)bind_elem[i])["porog"];
                    // Current stock of the filtered record.
                    int count = (int)((DataRowView)bind_elem[i])["count"];

                    // Stock strictly below the threshold triggers the highlight.
                    if (count < porog)
                    {
                        // Colors the whole row.
                        dataGridView1.Rows[i].DefaultCellStyle.BackColor = yellow;
                    }
                }
            }

            //Обновляем описание компонента
            if (bind_elem.Current != null)
            {
                // Shows the description of the record now current after the filter.
                textBox_descript.Text = ((DataRowView)bind_elem.Current).Row["description"].ToString();
            }

        }

        //Нажатие на изменить компонент
        private void button_change_elem_Click(object sender, EventArgs e)
        {
            // Current is null when the grid is empty, for example after a search with no matches.
            if (bind_elem.Current == null)
            {
                // A hint that a component must be chosen first.
                MessageBox.Show("Выберите компонент для изменения", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing to edit.
                return;
            }

            // Only the id goes to the dialog. ChangeElement loads and saves the rest itself.
            int id = (int)((DataRowView)bind_elem.Current).Row["id"];

            // The dialog edits the component with this id.
            ChangeElement c = new ChangeElement(id);
            // The grid is rebuilt only after a confirmed edit.
            if (c.ShowDialog() == DialogResult.OK)
            {
                // Reloads the selected catalog, which also drops an active search.
                Form1_Load(sender, e);
            }
        }

        //Нажатие на удалить компонент
        private void button_del_elem_Click(object sender, EventArgs e)
        {
            // No current record means there is nothing to delete.
            if (bind_elem.Current == null)
            {
                // A hint that a component must be chosen first.
                MessageBox.Show("Выберите компонент для удаления", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing to delete.
                return;
            }

            // The delete runs only on an explicit Yes.
            if (MessageBox.Show("Удалить компонент?", "Удаление", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                // The id is read after confirmation, from the record current at that moment.
                int id = (int)((DataRowView)bind_elem.Current).Row["id"];
                // Deletes from the database. The grid only drops the row on the reload that
                // follows.
                sql.DeleteElement(id);

                // Reloads the selected catalog.
                Form1_Load(sender, e);
            }
        }

        //Нажатие на добавить компонент
        private void button_add_elem_Click(object sender, EventArgs e)
        {
            // The button can be pressed with no node selected, unlike the context menu, so it
            // checks the selection itself.
            if (treeView1.SelectedNode == null)
            {
                // A hint that a catalog must be chosen first.
                MessageBox.Show("Выделите каталог, в который нужно дабавить новый компонент", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing to add to.
                return;
            }

            //Проверяем если каталог имеет дочерние каталоги, то в него нельзя добавлять компоненты
            NodeData nd = (NodeData)treeView1.SelectedNode.Tag;

            // Asks the database whether this catalog has sub-catalogs.
            DataTable dt = sql.GetTreeByIdParent(nd.id);

            // This is the same leaf rule that the right-click menu enforces by disabling items.
            // Here the top node is refused explicitly as well.
            if (dt.Rows.Count > 0 || treeView1.SelectedNode == root)
            {
                // Explains that components cannot go into the top catalog or into catalogs with
                // sub-catalogs.
                MessageBox.Show("Компоненты нельзя добавлять в каталог \"Все компоненты\" и в каталоги, в которых есть другие каталоги", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing is added.
                return;
            }

            // Reads the same Tag again. The node has not changed since the check above.
            NodeData nd_gd = (NodeData)treeView1.SelectedNode.Tag;
            // The dialog gets the id of the catalog the new component will belong to.
            AddElement wnd = new AddElement(nd_gd.id);
            // Reloads only after the dialog returns OK.
            if (wnd.ShowDialog() == DialogResult.OK)
            {
                // Rebuilds the grid so the new component appears.
                Form1_Load(sender, e);
            }
        }
        //Нажатие на добавить каталог
        private void button_add_cat_Click(object sender, EventArgs e)
        {
            // AddTreeNode works from the selected node, so a selection is required first.
            if (treeView1.SelectedNode == null)
            {
                // A hint that a catalog must be chosen first.
                MessageBox.Show("Выделите каталог, в который нужно дабавить новый каталог", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // No catalog to add under.
                return;
            }

            // The dialog gets the whole tree and reads the selection from it.
            AddTreeNode d = new AddTreeNode(treeView1);
            // Modal call. The tree is not reloaded here.
            d.ShowDialog();
        }

        //Нажатие на изменить каталог
        private void ToolStripMenuItem_change_catalog_Click(object sender, EventArgs e)
        {
            // The menu path skips the top-node check, because that item is disabled for the top
            // node on right click.
            if (treeView1.SelectedNode == null) { return; }

            // The dialog gets the whole tree and reads the selection from it.
            ChangeTreeNode d = new ChangeTreeNode(treeView1);
            // Modal call. Its result is not used.
            d.ShowDialog();
        }

        //Нажатие на изменить каталог
        private void button_change_cat_Click(object sender, EventArgs e)
        {
            // Without a selection there is nothing to rename.
            if (treeView1.SelectedNode == null)
            {
                // A hint that a catalog must be chosen first.
                MessageBox.Show("Выделите каталог, который нужно изменить", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing to change.
                return;
            }

            // The button can reach the top node, so this checks what the menu handles by disabling
            // the item.
            if (treeView1.SelectedNode == root)
            {
                // Explains that the top catalog cannot be changed.
                MessageBox.Show("Нельзя изменить корневой каталог", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing is changed.
                return;
            }

            // The dialog gets the whole tree and reads the selection from it.
            ChangeTreeNode d = new ChangeTreeNode(treeView1);
            // Modal call. Its result is not used.
            d.ShowDialog();
        }

        //Нажатие на удалить каталог
        private void button_del_cat_Click(object sender, EventArgs e)
        {
            // Without a selection there is nothing to delete.
            if (treeView1.SelectedNode == null)
            {
                // A hint that a catalog must be chosen first.
                MessageBox.Show("Выделите каталог, который нужно удалить", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing to delete.
                return;
            }

            // The top catalog is protected here, as the menu does by disabling the item.
            if (treeView1.SelectedNode == root)
            {
                // Explains that the top catalog cannot be deleted.
                MessageBox.Show("Нельзя удалить корневой каталог", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing is deleted.
                return;
            }



            // Same delete sequence as the menu handler: database first, then the TreeNode.
            if (MessageBox.Show("Удалить каталог?", "Удаление...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                // Removes the catalog from the database before the tree is changed.
                sql.DeleteTreeNode(treeView1.SelectedNode);

                // The parent is read before removal.
                TreeNode tn = treeView1.SelectedNode.Parent;
                if (tn != null)
                {
                    // Removes the node from its parent catalog.
                    tn.Nodes.Remove(treeView1.SelectedNode);
                }
                else
                {
                    // Removes a top-level node from the tree itself.
                    treeView1.Nodes.Remove(treeView1.SelectedNode);
                }

            }
        }

        //Событие DraDrop на задание параметра Drop Effect (для компонентов)
        private void treeView1_DragEnter(object sender, DragEventArgs e)
        {
            // make sure they're actually dropping files (not text or anything else)
            if(e.Data.GetDataPresent(DataFormats.FileDrop))
            {
               // Files dragged from the system are accepted as a copy.
               e.Effect = DragDropEffects.Copy;
            }
            else
            {
                // Any other dragged data is marked as a move. No DragDrop handler is wired in the
                // designer shown.
                e.Effect = DragDropEffects.Move;
            }
        }

        //По событию нужно для динамической загрузки контекстного меню на datagridview
        //Вообще только для ячеек
        private void dataGridView1_RowContextMenuStripNeeded(object sender, DataGridViewRowContextMenuStripNeededEventArgs e)
        {
            // Gives every data row the same menu. The constructor also sets it on the grid,
            // because under Mono this event does not fire.
            e.ContextMenuStrip = contextMenu_datagrid;            
        }

        //Событие копирования выделенных элементов датаграда
        private void вырезатьВыделенныеToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Does nothing when no whole rows are selected.
            if (dataGridView1.SelectedRows.Count > 0)
            {
                // A new cut replaces the earlier one.
                copy_list.Clear();

                // The SelectedRows order follows the order of selection, so copy_list may not
                // follow grid order.
                for (int i = 0; i < dataGridView1.SelectedRows.Count; i++)
                {
                    // Each entry is a snapshot of one row's field values.
                    ForCopy forCp = new ForCopy();

                    // The Tag set during the load gives this row's index in bind_elem.
                    int num_row = (int)dataGridView1.SelectedRows[i].Tag;

                   // Example: a selected row with Tag 4 copies its fields from bind_elem[4].
                   forCp.id = (int)((DataRowView)bind_elem[num_row])["id"];
                   // The name is kept as text for the duplicate check on insert.
                   forCp.name = ((DataRowView)bind_elem[num_row])["name"].ToString();
                   // The description is kept as text.
                   forCp.description = ((DataRowView)bind_elem[num_row])["description"].ToString();
                   // The count is cast directly, so it must be an int.
                   forCp.count = (int)((DataRowView)bind_elem[num_row])["count"];
                   // Id of the package.
                   forCp.id_korpus = (int)((DataRowView)bind_elem[num_row])["id_korpus"];
                   // Records the catalog the element came from.
                   forCp.id_cat = (int)((DataRowView)bind_elem[num_row])["id_tree"];

                    // Nullable fields are copied only when present. For null values the ForCopy
                    // field keeps whatever value it starts with.
                    if (((DataRowView)bind_elem[num_row])["datasheet"] != DBNull.Value)
                    {
                        // Keeps the datasheet blob.
                        forCp.datasheet = (byte[])((DataRowView)bind_elem[num_row])["datasheet"];
                    }

                    // The SMD code is copied only when present.
                    if (((DataRowView)bind_elem[num_row])["smd"] != DBNull.Value)
                    {
                        // Keeps the SMD code as text.
                        forCp.smd = ((DataRowView)bind_elem[num_row])["smd"].ToString();
                    }

                    // The cell number is copied only when present.
                    if (((DataRowView)bind_elem[num_row])["num_cell"] != DBNull.Value)
                    {
                        // Keeps the cell number.
                        forCp.num_cell = (int)((DataRowView)bind_elem[num_row])["num_cell"];
                    }

                    // The threshold is copied only when present.
                    if (((DataRowView)bind_elem[num_row])["porog"] != DBNull.Value)
                    {
                        // Keeps the threshold.
                        forCp.porog = (int)((DataRowView)bind_elem[num_row])["porog"];
                    }
                               
                   // Adds the finished snapshot to copy_list.
                   copy_list.Add(forCp);
                }
            }
        }

        //Событие на вставку компонентов в буфер копирования
        private void вставитьЭлементToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // An empty copy_list means nothing was cut, so the handler does nothing.
            if (copy_list.Count > 0)
            {
                // Overwritten from the selected node before it is used.
                int id_cat = 0;
                // Holds the target catalog's elements for the duplicate check.
                DataTable dt = null;
                // Name of the entry being moved.
                string name_n = "";
                // Counts entries actually moved, for the result message.
                int count_paste = 0;

                //Получить информацию о текущем каталоге
                 id_cat = ((NodeData)treeView1.SelectedNode.Tag).id;

                //Вставлять каждый компонента в выбранный каталог
                 for (int i = 0; i < copy_list.Count; i++)
                 {

                     // The target catalog's contents are read again for each entry, so an entry
                     // moved earlier in this pass counts in the duplicate check of later ones.
                     id_cat = ((NodeData)treeView1.SelectedNode.Tag).id;
                     // The name from the snapshot is the key of the duplicate check.
                     name_n = copy_list[i].name;

                     // The current elements of the target catalog.
                     dt = sql.GetAllElementsByIdCatalog(id_cat);
                     // Stays true unless the target catalog already has the same name.
                     bool flag = true;   //Вставлять или нет
                     // Scans every element in the target catalog.
                     for (int j = 0; j < dt.Rows.Count; j++)
                     {
                         // The value read here is discarded.
                         dt.Rows[j]["name"].ToString();
                         // Names are compared without case. Example: a cut "lm317" is skipped when
                         // the target already has "LM317".
                         if (dt.Rows[j]["name"].ToString().ToUpper() == name_n.ToUpper())
                         {
                              // A duplicate name was found, so this entry is not moved.
                              flag = false;
                              // One match is enough.
                              break;
                         }

                     }

                     // Skipped entries stay in the source catalog unchanged.
                     if (flag)
                     {
                         // Counted for the message below.
                         count_paste++;
                         //Переносим элемент в выбранный каталог
                             //Вытаскиваем значения из copy_list
                             int id = copy_list[i].id;
                             // The snapshot values taken at cut time are written back as they are.
                             int count = copy_list[i].count;
                             // Description from the snapshot.
                             string description = copy_list[i].description;
                             // Datasheet blob from the snapshot.
                             byte[] datasheet = copy_list[i].datasheet;
                             // Package id from the snapshot.
                             int id_korpus = copy_list[i].id_korpus;
                             // Only the catalog changes. It becomes the selected node's id.
                             int id_tree = ((NodeData)treeView1.SelectedNode.Tag).id;
                             // Cell number from the snapshot.
                             int num_cell = copy_list[i].num_cell;
                             // Threshold from the snapshot.
                             int porog = copy_list[i].porog;
                             // SMD code from the snapshot.
                             string smd = copy_list[i].smd;

                             //Записываем вытащенные значения (изменённые) в БД
                             sql.EditElement(id, name_n, count, description, datasheet, id_korpus, id_tree, smd, num_cell, porog);
                     }

                 }

                 // Example: three cut entries with one duplicate name give "2 из 3 элементов
                 // перенесено в" followed by the target catalog name.
                 string count_n = "" + count_paste + " из " + copy_list.Count.ToString() + " элементов перенесено в \"" + ((NodeData)treeView1.SelectedNode.Tag).name + "\"";
                 // Shows how many entries were moved.
                 MessageBox.Show(count_n, "Результат вставки", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

                // Reloads the target catalog's grid so the moved rows appear.
                Form1_Load(sender, e);
            }
        }

        //Событие навели мышку на картинку корпуса
        private void pictureBox_korpus_MouseMove(object sender, MouseEventArgs e)
        {
            // The cursor changes over the picture to show that a click opens it enlarged.
            this.Cursor = Cursors.SizeAll;
        }

        //Событие ушли с картинки корпуса
        private void pictureBox_korpus_MouseLeave(object sender, EventArgs e)
        {
            // Restores the normal cursor once the pointer leaves.
            this.Cursor = Cursors.Default;
        }

        //Событие клика на картинку (развернуть картинку)
        private void pictureBox_korpus_MouseClick(object sender, MouseEventArgs e)
        {
            // The cast to Bitmap requires the current picture, whether the stored image or
            // NoImage, to be a Bitmap.
            ZoomImage sw = new ZoomImage((Bitmap)pictureBox_korpus.Image);
            // Modal call. The zoom window shows the same image object.
            sw.ShowDialog();
        }

        //Событие кнопки параметры
        private void toolStripMenuItem_setings_Click(object sender, EventArgs e)
        {
            // The settings dialog works on the shared Settings object.
            SettingsWnd stt = new SettingsWnd();
            // Modal call. Nothing is reloaded afterwards.
            stt.ShowDialog();
        }

        //По событию нажатия кнопу мыши на ячейке DataGridView 
        private void dataGridView1_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // Same behavior as the change button. A double click on the header row also reaches
            // here.
            if (bind_elem.Current == null)
            {
                // A hint that a component must be chosen first.
                MessageBox.Show("Выберите компонент для изменения", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing to edit.
                return;
            }

            // Takes the id from the current record.
            int id = (int)((DataRowView)bind_elem.Current).Row["id"];

            // Opens the edit dialog for that component.
            ChangeElement c = new ChangeElement(id);
            // Reloads only after the edit is confirmed.
            if (c.ShowDialog() == DialogResult.OK)
            {
                // Rebuilds the grid for the selected catalog.
                Form1_Load(sender, e);
            }
        }

        //Событие кнопки отчет по выдачи переодично
        private void ToolStripMenuItem_report_order_Click(object sender, EventArgs e)
        {
            
        }

        //Событие кнопки редактировать компонент
        private void ToolStripMenuItem_edit_Click(object sender, EventArgs e)
        {
            // Same guard as the change button, for the grid context menu.
            if (bind_elem.Current == null)
            {
                // A hint that a component must be chosen first.
                MessageBox.Show("Выберите компонент для изменения", "Подсказка", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // Nothing to edit.
                return;
            }

            // Takes the id from the current record.
            int id = (int)((DataRowView)bind_elem.Current).Row["id"];

            // Opens the edit dialog for that component.
            ChangeElement c = new ChangeElement(id);
            // Reloads only after the edit is confirmed.
            if (c.ShowDialog() == DialogResult.OK)
            {
                // Rebuilds the grid for the selected catalog.
                Form1_Load(sender, e);
            }
        }

        //Тестовый скрытая кнопка
        private void button1_Click_1(object sender, EventArgs e)
        {
            // Handler of the hidden button1.
            List<int> mmm = null;
            // Adds a value to the list declared on the previous line.
            mmm.Add(1);
        }

        //Событие ресайза формы
        private void Form1_Resize(object sender, EventArgs e)
        {
            // A minimized window reports a tiny size, so saving it is skipped to keep the last
            // usable size.
            if (this.WindowState == FormWindowState.Minimized) { return; }
            // Size values are stored as strings, the form the constructor parses back.
            settings.width_main = this.Width.ToString();
            // Stores the height in the same string form.
            settings.height_main = this.Height.ToString();
            // Saves on every Resize event. This includes resizes raised during construction, which
            // is why the constructor reads the values first.
            settings.Save();
        }

        //Событие заказ деталей по excel
        private void ToolStripMenuItem_report_order_excel_Click(object sender, EventArgs e)
        {
            // The Period dialog hands back its chosen start date through Tag.
            Period pr = new Period();

            // Nothing is exported if the dialog is cancelled.
            if (pr.ShowDialog() == DialogResult.OK)
            {
                // The Tag is expected to hold a DateTime. Any other object makes this cast throw.
                DateTime start_dt = (DateTime)pr.Tag;

                // Builds an XML spreadsheet with the ExcelXml library.
                Yogesh.ExcelXml.ExcelXmlWorkbook xls = new Yogesh.ExcelXml.ExcelXmlWorkbook();

                // Uses the workbook's first sheet.
                Yogesh.ExcelXml.Worksheet worksheet = xls[0];

                //Объединение ячеек - шапка
                Yogesh.ExcelXml.Range rangeMerge = new Yogesh.ExcelXml.Range(worksheet[0, 0], worksheet[3, 0]);

                // Bold title.
                rangeMerge.Font.Bold = true;
                // Title font size 14.
                rangeMerge.Font.Size = 14;

                // Merges the title cells into one.
                rangeMerge.Merge();

                // The title goes into the top-left cell of the merged range.
                worksheet[0, 0].Value = "Заказ радиодеталей";

                //Название столбцов - таблица выгрузки
                Yogesh.ExcelXml.Range rangeMerge2 = new Yogesh.ExcelXml.Range(worksheet[0, 1], worksheet[3, 1]);

                // The header row is bold.
                rangeMerge2.Font.Bold = true;

                // Header of column 0, the name.
                worksheet[0, 1].Value = "Название";
                // Header of column 1, the SMD code.
                worksheet[1, 1].Value = "SMD код";
                // Header of column 2, the remaining stock.
                worksheet[2, 1].Value = "Остаток";
                // Header of column 3, the usage since the start date.
                worksheet[3, 1].Value = "Расход";



                // Loads the element list with catalog id 0 and checks each element against its
                // threshold.
                DataTable dt = sql.GetAllElementsByIdCatalog(0);

                // Data rows start under the title and header rows.
                int ind = 2;
                // Goes through every element returned.
                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    // A missing threshold counts as 0, so such an element is listed only with a
                    // negative count.
                    int porog = dt.Rows[i]["porog"] != DBNull.Value ? (int)dt.Rows[i]["porog"] : 0;
                    // Current stock of the element.
                    int count = (int)dt.Rows[i]["count"];

                    // Only elements below their threshold go into the order.
                    if (count < porog)
                    {
                        // The operation history is read per element id.
                        int id = (int)dt.Rows[i]["id"];

                        // All operations recorded for this element.
                        DataTable dt_glob = sql.GetOperationsByIdComp(id);

                        // Sum of issues since the start date.
                        int ex_count = 0;

                        // Goes through every operation of the element.
                        for (int j = 0; j < dt_glob.Rows.Count; j++)
                        {
                            //Суммируем списания начиная с выбранной даты
                            Sql.TypeOperation type = (Sql.TypeOperation)dt_glob.Rows[j]["type"];
                            // Dates are stored as text and converted by Sql.StrToDate before
                            // comparing.
                            DateTime dt_tmp = sql.StrToDate(dt_glob.Rows[j]["date"].ToString());
                            // Only issue operations on or after the start date are summed.
                            // Example: with stock 2, threshold 5, and issues of 3 before the date
                            // and 4 and 1 after it, the row shows 2 and 5.
                            if (type == Sql.TypeOperation.DecreaseCount && dt_tmp.CompareTo(start_dt) >= 0)
                            {
                                // Quantity of this issue operation.
                                int count_st = (int)dt_glob.Rows[j]["count"];
                                // Adds it to the usage total.
                                ex_count += count_st;
                            }
                        }

                        // Name written to column 0.
                        string name = dt.Rows[i]["name"].ToString();
                        // A null SMD code becomes empty text.
                        string smd = dt.Rows[i]["smd"].ToString();
                        // Column 0 of the current data row.
                        worksheet[0, ind].Value = name;
                        // Column 1 of the current data row.
                        worksheet[1, ind].Value = smd;
                        // Column 2 holds the current stock.
                        worksheet[2, ind].Value = count;
                        // Column 3 holds the usage since the start date.
                        worksheet[3, ind].Value = ex_count;
                        // Moves to the next sheet row, only for elements that were written.
                        ind++;
                      
                    }
                }

               
                // The relative file name puts report.xml in the process working directory and
                // overwrites any earlier report there.
                xls.Export("report.xml");
                // The file is opened through the system association for .xml.
                Process process = new Process();
                // The same relative path as the export.
                process.StartInfo.FileName = "report.xml";
                // Asks for a normal, non-minimized window.
                process.StartInfo.WindowStyle = ProcessWindowStyle.Normal;
                try
                {
                    // Throws when nothing is associated with .xml files.
                    process.Start();
                }
                catch (Exception)
                {
                    // Asks the user to install MS Excel to open the file.
                    MessageBox.Show("Не удалось открыть файл *.xml. Установите MS Excel", "Ошибка открытия", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }

            }
        }

        //Событие нажатия на кнопку справка
        private void ToolStripMenuItem_help_Click(object sender, EventArgs e)
        {
            // Opens the help window.
            Help wnd = new Help();
            // Modal call.
            wnd.ShowDialog();
        }

        //Событие изменения значения в кмбокбосе типа поиска
        private void comboBox_type_search_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Drops the in-memory filter of the previous search type before the reload.
            bind_elem.Filter = "";
            // Clearing the text can raise TextChanged, which runs under the new search type before
            // the reload below.
            textBox_search_elem.Text = "";
            // Rebuilds the grid for the selected catalog. The constructor's SelectedIndex = 0 also
            // runs this before any node is selected, and the load then returns with an empty grid.
            Form1_Load(sender, e);
        }

        //Вызов исключения Тестовый
        private void button2_Click(object sender, EventArgs e)
        {
            // Throws unconditionally.
            throw new Exception("qwer asdf zxcv");
        }

    }
}
