/*
 * Wraps the MySQL access for the catalog: folders in table tree, packages in korpus, components in
 * elements and stock movements in operations. Most methods take the shared connection from
 * Connection.GetInstance. When it is null they show a warning and return an empty table or
 * nothing; GetLastIdTree and AddTreeNode also ask the application to exit, and
 * GetAllElementsByIdCatalog throws. Selects are filled into a DataSet and its first table is
 * returned. Count changes go through EditElement, which first logs the difference in operations
 * and then updates the component.
 */
using System;
using System.Linq;
using System.IO;
using System.Drawing;
using System.Drawing.Printing;
using MySql.Data.MySqlClient;
using System.Data;
using System.Windows.Forms;

namespace Catalog
{
    public class Sql
    {
        private Settings settings = Settings.GetInstance();
        /// <summary>
        /// Stored as an int in operations.type. EditElement picks IncreaseCount or DecreaseCount
        /// from the sign of the count change; None means the count is unchanged and nothing is
        /// logged.
        /// </summary>
        public enum TypeOperation
        {
            None = 0,
            IncreaseCount = 1,
            DecreaseCount = 2
        }

        public Sql()
        {
        }

        /// <summary>
        /// Starts a read-committed transaction on the shared connection; the caller owns it and
        /// must Commit or Rollback.
        /// </summary>
        public MySqlTransaction BeginTransaction()
        {            
            MySqlConnection cn = Connection.GetInstance();
            return cn.BeginTransaction(IsolationLevel.ReadCommitted);
        }
        /// <summary>
        /// Returns only the direct child folders of id_parent, not deeper levels. With no
        /// connection, the empty DataTable has no columns and no rows.
        /// </summary>
        public DataTable GetTreeByIdParent(int id_parent)
        {
            // Integer ids are formatted into the SQL text; only string values go through
            // parameters in this class.
            string command = "select * from tree where(id_parent=" + id_parent.ToString() + ")";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            // Tables[0] exists after Fill because a select yields a result set even when it has no
            // rows.
            return dt.Tables[0];
        }
        public DataTable GetTreeById(int id)
        {
            string command = "select * from tree where(id=" + id.ToString() + ")";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            return dt.Tables[0];
        }
        public DataTable GetCorpusa()
        {
            string command = "select * from korpus";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            return dt.Tables[0];
        }
        /// <summary>
        /// Exact name match. A null name is sent as an empty string, so it finds only a package
        /// whose name is empty.
        /// </summary>
        public DataTable GetCorpusByName(string name)
        {
            string command = "select * from korpus where(name=@name)";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            // Binding the name as a parameter lets it contain quotes without breaking the query.
            da.SelectCommand.Parameters.AddWithValue("@name", name ?? "");
            DataSet dt = new DataSet();
            da.Fill(dt);
            return dt.Tables[0];
        }
        public DataTable GetCorpusById(int id)
        {
            string command = "select * from korpus where(id=" + id.ToString() + ")";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            return dt.Tables[0];
        }
        /// <summary>
        /// Reads LAST_INSERT_ID, which MySQL keeps per connection, so the result is the
        /// auto-increment id from the latest insert made through the shared connection, whatever
        /// table it went into. With no connection it requests exit and returns 0.
        /// </summary>
        public int GetLastIdTree()
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                Application.Exit();
                return 0;
            }
            MySqlCommand cm = cn.CreateCommand();
            cm.CommandText = "select LAST_INSERT_ID()";
            MySqlDataReader dr = null;
            dr = cm.ExecuteReader();
            dr.Read();
            int id = dr.GetInt32(0);
            dr.Close();
            return id;
        }
        /// <summary>
        /// Builds the folder subtree below id_parent depth first and returns the parent it was
        /// given. Each child row becomes a TreeNode whose Tag holds a NodeData, and the recursive
        /// call fills that node before it is attached. It runs one query per folder. Example: rows
        /// A (id 2) and B (id 3) under id 1 give parent → A → A's children, then parent → B → B's
        /// children.
        /// </summary>
        public TreeNode GetTree(TreeNode parent, int id_parent)
        {
            DataTable dt = GetTreeByIdParent(id_parent);
            for (int i = 0; i < dt.Rows.Count; ++i)
            {
                // The node text and NodeData.name both come from the name column, so the label
                // shown in the tree matches the stored name.
                TreeNode node = new TreeNode(dt.Rows[i]["name"].ToString());
                NodeData nodeData = new NodeData();
                nodeData.id = (int)dt.Rows[i]["id"];
                nodeData.name = dt.Rows[i]["name"].ToString();
                nodeData.id_parent = (int)dt.Rows[i]["id_parent"];
                node.Tag = nodeData;
                // GetTree returns the node it was passed, already filled with its children, so
                // child is node itself and it is not added to itself. Column 0 is read as the
                // folder id.
                TreeNode child = GetTree(node, (int)dt.Rows[i][0]);
                if (child != node)
                    node.Nodes.Add(child);

                parent.Nodes.Add(node);
            }

            return parent;
        }
        /// <summary>
        /// Inserts a folder from the node's NodeData, using its name and id_parent; the Tag's id is
        /// not read. It returns the new auto-increment id read right after on the same connection,
        /// or 0 if that value isn't positive. A null name is stored as an empty string.
        /// </summary>
        public int AddTreeNode(TreeNode node)
        {
            int result = 0;
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                Application.Exit();
                return 0;
            }
            MySqlCommand cm = cn.CreateCommand();

            NodeData nodeData = (NodeData)node.Tag;
            int id_parent = nodeData.id_parent;
            string name = nodeData.name;

            cm.CommandText = "insert into tree(name, id_parent) values(@name, " + id_parent.ToString() + ")";
            cm.Parameters.Add("name", MySqlDbType.Text).Value = name ?? "";
            MySqlDataReader dr = null;
            // ExecuteScalar runs the insert and its result is discarded. The command object is
            // then reused, and the select below doesn't reference the name parameter still
            // attached to it.
            cm.ExecuteScalar();
            cm.CommandText = "select LAST_INSERT_ID()";
            dr = cm.ExecuteReader();
            dr.Read();
            result = dr.GetInt32(0);
            dr.Close();

            if (result > 0)
                return result;
            return 0;
        }
        /// <summary>
        /// Writes new_name and the Tag's id_parent into the row with the Tag's id. To move a
        /// folder, change NodeData.id_parent before the call; otherwise the parent stays the same.
        /// </summary>
        public void EditTreeNode(TreeNode node, string new_name, string old_name)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();

            NodeData nodeData = (NodeData)node.Tag;
            int id_parent = nodeData.id_parent;
            string name = nodeData.name;
            int id = nodeData.id;

            cm.CommandText = "update tree set name=@name, id_parent=@id_parent where(id=" + id.ToString() + ")";

            cm.Parameters.Add("name", MySqlDbType.Text).Value = new_name;
            cm.Parameters.Add("id_parent", MySqlDbType.Int32).Value = nodeData.id_parent;

            cm.ExecuteNonQuery();
        }

        /// <summary>
        /// Adds a package. With an image, the image is stored as JPEG bytes. Without one, the img
        /// column is left out of the insert and gets the table default.
        /// </summary>
        public void AddCorpus(string name, Bitmap img)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();
            if (img != null)
            {
                cm.CommandText = "insert into korpus(name, img) values(@name, @img)";
                cm.Parameters.Add("name", MySqlDbType.Text).Value = name;
                // ImgToBytes disposes the bitmap, so the caller must not use img after this call.
                cm.Parameters.Add("img", MySqlDbType.LongBlob).Value = ImgToBytes(img);
            }
            else
            {
                cm.CommandText = "insert into korpus(name) values(@name)";
                cm.Parameters.Add("name", MySqlDbType.Text).Value = name;
            }

            cm.ExecuteNonQuery();
        }

        /// <summary>
        /// Encodes the bitmap as JPEG in memory and returns the bytes. The bitmap is disposed here,
        /// so it is unusable once this returns.
        /// </summary>
        private byte[] ImgToBytes(Bitmap bmp)
        {
            MemoryStream ms = new MemoryStream();
            // Saving as JPEG re-encodes the image lossily, even if it came from a PNG or BMP.
            bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg);
            byte[] imageArray = ms.ToArray();
            bmp.Dispose();
            ms.Close();
            return imageArray;
        }

        /// <summary>
        /// Decodes stored image bytes. The MemoryStream is not closed because GDI+ needs the source
        /// stream to stay open for as long as the Image is used.
        /// </summary>
        public Image BytesToImg(byte[] bmpBytes)
        {
            System.IO.MemoryStream ms = new System.IO.MemoryStream(bmpBytes);
            Image bmp = Image.FromStream(ms);

            return bmp;
        }

        /// <summary>
        /// Renames package id. A null bmp keeps the stored picture; otherwise the picture is
        /// replaced with the JPEG of bmp, and bmp is then disposed.
        /// </summary>
        public void ChangeCorpus(int id, string name, Bitmap bmp)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();
            if (bmp != null)
            {
                cm.CommandText = "update korpus set name=@name, img=@img where (id=" + id.ToString() + ")";
                cm.Parameters.Add("name", MySqlDbType.Text).Value = name;
                cm.Parameters.Add("img", MySqlDbType.LongBlob).Value = ImgToBytes(bmp);
            }
            else
            {
                cm.CommandText = "update korpus set name=@name where (id=" + id.ToString() + ")";
                cm.Parameters.Add("name", MySqlDbType.Text).Value = name;
            }

            cm.ExecuteNonQuery();
        }

        /// <summary>
        /// Deletes the package row only. Components that point to it through id_korpus are not
        /// changed here.
        /// </summary>
        public void DeleteCorpus(int id)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();

            cm.CommandText = "delete from korpus where(id=" + id.ToString() + ")";
            cm.ExecuteNonQuery();
        }

        /// <summary>
        /// Deletes a folder and its descendants by walking the TreeNode children rather than
        /// querying the database. Each child is deleted recursively first, then this row, then any
        /// rows whose id_parent is this id. The last step also removes direct children that are in
        /// the database but missing from the TreeNode. Components in these folders are not deleted
        /// here.
        /// </summary>
        public void DeleteTreeNode(TreeNode node)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();
            NodeData nodeData = (NodeData)node.Tag;
            int id = nodeData.id;
            // The Tag must hold a NodeData for every node in the subtree, or the cast throws
            // partway through the deletion.
            foreach (TreeNode child in node.Nodes)
            {
                DeleteTreeNode(child);
            }
            cm.CommandText = "delete from tree where(id=" + id.ToString() + ")";
            cm.ExecuteNonQuery();
            // Runs after the row's own delete on the same command, replacing its CommandText.
            cm.CommandText = "delete from tree where(id_parent=" + id.ToString() + ")";
            cm.ExecuteNonQuery();
        }

        /// <summary>
        /// Every component in every folder.
        /// </summary>
        public DataTable GetElements()
        {
            string command = "select * from elements";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            return dt.Tables[0];
        }
        public DataTable GetElementById(int id)
        {
            string command = "select * from elements where(id=" + id.ToString() + ")";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            return dt.Tables[0];
        }
        /// <summary>
        /// Only components placed directly in folder id, not those in its subfolders.
        /// </summary>
        public DataTable GetElementsByIdCatalog(int id)
        {
            string command = "select * from elements where (id_tree=" + id.ToString() + ")";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            return dt.Tables[0];
        }
        /// <summary>
        /// Collects the components of folder id and of every folder below it. It loads the child
        /// folders, then this folder's own components into table, then gets each child's full set
        /// recursively and appends those rows. Example: folder 1 with child 2, which has child 3,
        /// gives the elements of 1, then those of 2 and 3 appended. When there is no connection it
        /// throws instead of returning an empty table.
        /// </summary>
        public DataTable GetAllElementsByIdCatalog(int id)
        {
            string command = "select * from tree where (id_parent=" + id.ToString() + ")";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                throw new Exception();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            // result holds child folder rows from tree, not components; it only supplies the ids
            // to recurse into.
            DataTable result = dt.Tables[0];

            command = "select * from elements where (id_tree=" + id.ToString() + ")";
            cm = cn.CreateCommand();
            da = new MySqlDataAdapter(command, cn);
            dt = new DataSet();
            da.Fill(dt);
            DataTable table = dt.Tables[0];
            for (int j = 0; j < result.Rows.Count; ++j)
            {
                int idTree = (int)result.Rows[j]["id"];
                DataTable result1 = GetAllElementsByIdCatalog(idTree);
                for (int i = 0; i < result1.Rows.Count; ++i)
                {
                    DataRow dr = table.NewRow();
                    // Columns are copied by position. Every table here comes from select * on
                    // elements, so the column layouts match.
                    for (int k = 0; k < dr.ItemArray.Length; ++k)
                    {
                        dr[k] = result1.Rows[i][k];
                    }
                    table.Rows.Add(dr);
                }
            }
            return table;
        }
        /// <summary>
        /// Finds components whose package name contains the text. It loads all packages and filters
        /// them in memory with a BindingSource LIKE pattern, then appends the components of each
        /// matching package one package at a time. Empty or null text matches every package.
        /// </summary>
        public DataTable SearchElementByNameKorpus(string name)
        {
            string command = "select * from korpus";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            DataTable korpus = dt.Tables[0];
            BindingSource bs = new BindingSource();
            bs.DataSource = korpus;
            // Single quotes are doubled so the filter expression stays valid. Other LIKE wildcard
            // characters in the text are not escaped.
            bs.Filter = "name Like '*" + (name ?? "").Replace("'", "''") + "*'";
            int index;
            // With no matching package, id -1 is queried so the result still carries the elements
            // columns. It is empty unless some component has id_korpus -1.
            if (bs.Count == 0)
            {
                index = -1;
            }
            else
            {
                bs.Position = 0;
                // Position 0 of the filtered view is the first matching package, not the first row
                // of korpus.
                index = (int)((DataRowView)bs.Current).Row["id"];
            }
            command = "select * from elements where(id_korpus=" + index.ToString() + ")";
            MySqlCommand cm1 = cn.CreateCommand();
            MySqlDataAdapter da1 = new MySqlDataAdapter(command, cn);
            DataSet dt1 = new DataSet();
            da1.Fill(dt1);
            DataTable elements = dt1.Tables[0];

            // Starts at 1 because the match at position 0 was already loaded into elements above.
            for (int i = 1; i < bs.Count; ++i)
            {
                bs.Position = i;
                index = (int)((DataRowView)bs.Current).Row["id"];

                command = "select * from elements where(id_korpus=" + index.ToString() + ")";
                cm1 = cn.CreateCommand();
                da1 = new MySqlDataAdapter(command, cn);
                dt1 = new DataSet();
                da1.Fill(dt1);
                DataTable element = dt1.Tables[0];
                for (int j = 0; j < element.Rows.Count; ++j)
                {
                    DataRow dr = elements.NewRow();
                    for (int k = 0; k < dr.ItemArray.Length; ++k)
                    {
                        dr[k] = element.Rows[j][k];
                    }
                    elements.Rows.Add(dr);
                }
            }
            return elements;
        }
        /// <summary>
        /// Inserts a component. With a null datasheet, that column is left out of the insert and
        /// keeps the table default. Every value is bound as a typed parameter.
        /// </summary>
        public void AddElement(string name, int count, string descript, byte[] datasheet, int id_corpus, int id_catalog, string smd, int num_cell, int porog)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            MySqlCommand cm = cn.CreateCommand();

            if (datasheet == null)
                cm.CommandText = "insert into elements(name, count, description, id_korpus, id_tree, num_cell, smd, porog) values(@name, @count, @description, @id_korpus, @id_tree, @num_cell, @smd, @porog)";
            else
            {
                cm.CommandText = "insert into elements(name, count, description, datasheet, id_korpus, id_tree, num_cell, smd, porog) values(@name, @count, @description, @datasheet, @id_korpus, @id_tree, @num_cell, @smd, @porog)";
                cm.Parameters.Add("datasheet", MySqlDbType.LongBlob).Value = datasheet;
            }
            cm.Parameters.Add("name", MySqlDbType.Text).Value = name;
            cm.Parameters.Add("count", MySqlDbType.Int32).Value = count;
            cm.Parameters.Add("description", MySqlDbType.Text).Value = descript;
            cm.Parameters.Add("id_korpus", MySqlDbType.Int32).Value = id_corpus;
            cm.Parameters.Add("id_tree", MySqlDbType.Int32).Value = id_catalog;
            cm.Parameters.Add("num_cell", MySqlDbType.Int32).Value = num_cell;
            cm.Parameters.Add("smd", MySqlDbType.String).Value = smd;
            cm.Parameters.Add("porog", MySqlDbType.Int32).Value = porog;

            cm.ExecuteNonQuery();
        }
        /// <summary>
        /// Parses the text DateToStr writes: day.month.year.hour.minute.second, split on dots, with
        /// empty parts dropped. Fewer than six parts, a non-number, or an impossible date such as
        /// month 13 throws.
        /// </summary>
        public DateTime StrToDate(string date)
        {
            string[] split = { "." };
            string[] date2 = date.Split(split, StringSplitOptions.RemoveEmptyEntries);
            int day = int.Parse(date2[0]);
            int month = int.Parse(date2[1]);
            int year = int.Parse(date2[2]);
            int hour = int.Parse(date2[3]);
            int minute = int.Parse(date2[4]);
            int secund = int.Parse(date2[5]);

            DateTime d = new DateTime(year, month, day, hour, minute, secund);
            return d;
        }
        /// <summary>
        /// Inverse of StrToDate. Values aren't zero-padded, so compare stored dates only after
        /// parsing them back with StrToDate.
        /// </summary>
        public string DateToStr(DateTime date)
        {
            string result = "";
            result += date.Day.ToString() + ".";
            result += date.Month.ToString() + ".";
            result += date.Year.ToString() + ".";
            result += date.Hour.ToString() + ".";
            result += date.Minute.ToString() + ".";
            result += date.Second.ToString();
            return result;
        }
        /// <summary>
        /// Full update that also writes the datasheet. It first compares the new count with the
        /// stored one and logs the difference in operations. If this component already has a record
        /// from today with the same direction, that record's count grows and its date is refreshed;
        /// otherwise a new record is inserted. Example: stored 10, new 7 gives a decrease of 3, and
        /// an existing decrease of 2 from today becomes 5.
        /// </summary>
        public void EditElement(int id, string name, int count, string descript, byte[] datasheet, int id_corpus, int id_catalog, string smd, int num_cell, int porog)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();


            // Throws if no component has this id, since Rows[0] is read without a check.
            DataTable dt = GetElementById(id);
            int old_count = (int)dt.Rows[0]["count"];
            TypeOperation type = TypeOperation.None;
            // Example: old_count 4, count 9 → difference +5 → IncreaseCount.
            if (count - old_count > 0)
            {
                type = TypeOperation.IncreaseCount;
            }
            else if (count - old_count < 0)
            {
                type = TypeOperation.DecreaseCount;
            }
            if (type != TypeOperation.None)
            {
                DataTable table = GetOperationsByIdComp(id);
                bool isOldOperations = false;
                bool isNewOperations = false;
                if (table.Rows.Count == 0)
                {
                    isNewOperations = true;
                }
                else
                {
                    // Records are matched by calendar day of the local clock. The first record
                    // found with the same day and type is the one merged into.
                    DateTime date1 = DateTime.Now;
                    for (int i = 0; i < table.Rows.Count; ++i)
                    {
                        string x = table.Rows[i]["date"].ToString();
                        DateTime date2 = StrToDate(x);
                        // The type column is unboxed directly to the enum, which works only if it
                        // comes back as an Int32.
                        TypeOperation type2 = (TypeOperation)table.Rows[i]["type"];
                        if (date2.Date == date1.Date && type == type2)
                        {
                            int oldCount = (int)table.Rows[i]["count"];
                            // Math.Abs turns the signed change into a positive amount, because the
                            // direction is already kept in type. Example: 10 → 7 adds 3 to the
                            // record's count.
                            EditOperations((int)table.Rows[i]["id"], type, DateToStr(DateTime.Now), Math.Abs(count - old_count) + oldCount);
                            isOldOperations = true;
                            break;
                        }
                    }
                    if (isOldOperations == false)
                    {
                        isNewOperations = true;
                    }
                }
                if (isNewOperations == true)
                {
                    cm.CommandText = "insert into operations (date, type, id_component, count) values(@date, @type, @id_component, @count)";
                    cm.Parameters.Clear();
                    cm.Parameters.Add("date", MySqlDbType.String).Value = DateToStr(DateTime.Now);
                    cm.Parameters.Add("type", MySqlDbType.Int32).Value = (int)type;
                    cm.Parameters.Add("id_component", MySqlDbType.Int32).Value = id;
                    // A new record holds only the size of this change, never the resulting stock.
                    cm.Parameters.Add("count", MySqlDbType.Int32).Value = Math.Abs(count - old_count);
                    cm.ExecuteNonQuery();
                }
            }

            // datasheet is written even when it is null. Use the overload without a datasheet to
            // keep the stored file.
            cm.CommandText = "update elements set name=@name, count=@count, description=@description, datasheet=@datasheet, id_korpus=@id_korpus, id_tree=@id_tree, smd=@smd, num_cell=@num_cell, porog=@porog where(id=" + id.ToString() + ")";
            cm.Parameters.Clear();
            cm.Parameters.Add("datasheet", MySqlDbType.LongBlob).Value = datasheet;
            cm.Parameters.Add("name", MySqlDbType.Text).Value = name;
            cm.Parameters.Add("count", MySqlDbType.Int32).Value = count;
            cm.Parameters.Add("description", MySqlDbType.Text).Value = descript;
            cm.Parameters.Add("id_korpus", MySqlDbType.Int32).Value = id_corpus;
            cm.Parameters.Add("id_tree", MySqlDbType.Int32).Value = id_catalog;
            cm.Parameters.Add("smd", MySqlDbType.String).Value = smd;
            cm.Parameters.Add("num_cell", MySqlDbType.Int32).Value = num_cell;
            cm.Parameters.Add("porog", MySqlDbType.Int32).Value = porog;
            cm.ExecuteNonQuery();
        }
        /// <summary>
        /// Same count logging as the overload with a datasheet, but the update leaves the datasheet
        /// column as it is.
        /// </summary>
        public void EditElement(int id, string name, int count, string descript, int id_corpus, int id_catalog, string smd, int num_cell, int porog)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();


            DataTable dt = GetElementById(id);
            int old_count = (int)dt.Rows[0]["count"];
            TypeOperation type = TypeOperation.None;
            if (count - old_count > 0)
            {
                type = TypeOperation.IncreaseCount;
            }
            else if (count - old_count < 0)
            {
                type = TypeOperation.DecreaseCount;
            }
            if (type != TypeOperation.None)
            {
                DataTable table = GetOperationsByIdComp(id);
                bool isOldOperations = false;
                bool isNewOperations = false;
                if (table.Rows.Count == 0)
                {
                    isNewOperations = true;
                }
                else
                {
                    DateTime date1 = DateTime.Now;
                    for (int i = 0; i < table.Rows.Count; ++i)
                    {
                        string x = table.Rows[i]["date"].ToString();
                        DateTime date2 = StrToDate(x);
                        TypeOperation type2 = (TypeOperation)table.Rows[i]["type"];
                        if (date2.Date == date1.Date && type == type2)
                        {
                            int oldCount = (int)table.Rows[i]["count"];
                            // Merges into today's record with the same direction, so several
                            // issues on one day add up in a single row.
                            EditOperations((int)table.Rows[i]["id"], type, DateToStr(DateTime.Now), Math.Abs(count - old_count) + oldCount);
                            isOldOperations = true;
                            break;
                        }
                    }
                    if (isOldOperations == false)
                    {
                        isNewOperations = true;
                    }
                }
                if (isNewOperations == true)
                {
                    cm.CommandText = "insert into operations (date, type, id_component, count) values(@date, @type, @id_component, @count)";
                    cm.Parameters.Clear();
                    cm.Parameters.Add("date", MySqlDbType.String).Value = DateToStr(DateTime.Now);
                    cm.Parameters.Add("type", MySqlDbType.Int32).Value = (int)type;
                    cm.Parameters.Add("id_component", MySqlDbType.Int32).Value = id;
                    cm.Parameters.Add("count", MySqlDbType.Int32).Value = Math.Abs(count - old_count);
                    cm.ExecuteNonQuery();
                }
            }

            cm.CommandText = "update elements set name=@name, count=@count, description=@description, id_korpus=@id_korpus, id_tree=@id_tree, smd=@smd, num_cell=@num_cell, porog=@porog where(id=" + id.ToString() + ")";
            cm.Parameters.Clear();
            cm.Parameters.Add("name", MySqlDbType.Text).Value = name;
            cm.Parameters.Add("count", MySqlDbType.Int32).Value = count;
            cm.Parameters.Add("description", MySqlDbType.Text).Value = descript;
            cm.Parameters.Add("id_korpus", MySqlDbType.Int32).Value = id_corpus;
            cm.Parameters.Add("id_tree", MySqlDbType.Int32).Value = id_catalog;
            cm.Parameters.Add("smd", MySqlDbType.String).Value = smd;
            cm.Parameters.Add("num_cell", MySqlDbType.Int32).Value = num_cell;
            cm.Parameters.Add("porog", MySqlDbType.Int32).Value = porog;
            cm.ExecuteNonQuery();
        }
        /// <summary>
        /// Changes only the count. It logs the difference the same way as the other overloads, then
        /// updates count alone. Example: stored 4, count 9 → an increase of 5 is logged and the
        /// stock becomes 9.
        /// </summary>
        public void EditElement(int id, int count)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();


            DataTable dt = GetElementById(id);
            int old_count = (int)dt.Rows[0]["count"];
            TypeOperation type = TypeOperation.None;
            if (count - old_count > 0)
            {
                type = TypeOperation.IncreaseCount;
            }
            else if (count - old_count < 0)
            {
                type = TypeOperation.DecreaseCount;
            }
            if (type != TypeOperation.None)
            {
                DataTable table = GetOperationsByIdComp(id);
                bool isOldOperations = false;
                bool isNewOperations = false;
                if (table.Rows.Count == 0)
                {
                    isNewOperations = true;
                }
                else
                {
                    DateTime date1 = DateTime.Now;
                    for (int i = 0; i < table.Rows.Count; ++i)
                    {
                        string x = table.Rows[i]["date"].ToString();
                        DateTime date2 = StrToDate(x);
                        TypeOperation type2 = (TypeOperation)table.Rows[i]["type"];
                        // A record of the opposite direction from today is not merged; it makes a
                        // separate record.
                        if (date2.Date == date1.Date && type == type2)
                        {
                            int oldCount = (int)table.Rows[i]["count"];
                            EditOperations((int)table.Rows[i]["id"], type, DateToStr(DateTime.Now), Math.Abs(count - old_count) + oldCount);
                            isOldOperations = true;
                            break;
                        }
                    }
                    if (isOldOperations == false)
                    {
                        isNewOperations = true;
                    }
                }
                if (isNewOperations == true)
                {
                    cm.CommandText = "insert into operations (date, type, id_component, count) values(@date, @type, @id_component, @count)";
                    cm.Parameters.Clear();
                    cm.Parameters.Add("date", MySqlDbType.String).Value = DateToStr(DateTime.Now);
                    cm.Parameters.Add("type", MySqlDbType.Int32).Value = (int)type;
                    cm.Parameters.Add("id_component", MySqlDbType.Int32).Value = id;
                    cm.Parameters.Add("count", MySqlDbType.Int32).Value = Math.Abs(count - old_count);
                    cm.ExecuteNonQuery();
                }
            }

            // The operations record is written first, then this update, as separate statements on
            // the shared connection.
            cm.CommandText = "update elements set count=@count where(id=" + id.ToString() + ")";
            cm.Parameters.Clear();
            cm.Parameters.Add("count", MySqlDbType.Int32).Value = count;
            cm.ExecuteNonQuery();
        }
        /// <summary>
        /// Overwrites the type, date and count of one operations record. EditElement uses it to
        /// fold a change into today's record.
        /// </summary>
        public void EditOperations(int id, TypeOperation type, string date, int count)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();


            // Only the id is formatted into the SQL text; the date is bound as the dotted string
            // DateToStr produces.
            cm.CommandText = "update operations set type=@type, date=@date, count=@count where(id=" + id.ToString() + ")";

            cm.Parameters.Add("type", MySqlDbType.Int32).Value = (int)type;
            cm.Parameters.Add("date", MySqlDbType.String).Value = date;
            cm.Parameters.Add("count", MySqlDbType.Int32).Value = count;
            cm.ExecuteNonQuery();
        }
        /// <summary>
        /// All stock movements of one component, in the order the server returns them.
        /// </summary>
        public DataTable GetOperationsByIdComp(int id_comp)
        {
            string command = "select * from operations where (id_component=" + id_comp.ToString() + ")";
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return new DataTable();
            }
            MySqlCommand cm = cn.CreateCommand();
            MySqlDataAdapter da = new MySqlDataAdapter(command, cn);
            DataSet dt = new DataSet();
            da.Fill(dt);
            return dt.Tables[0];
        }

        /// <summary>
        /// Removes only the component row. Its operations records stay in place.
        /// </summary>
        public void DeleteElement(int id)
        {
            MySqlConnection cn = Connection.GetInstance();
            if (cn == null)
            {
                MessageBox.Show("Не удалось подключиться к БД. Проверьте настройки приложения", "Ошибка подлючения", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            MySqlCommand cm = cn.CreateCommand();
            cm.CommandText = "delete from elements where(id=" + id.ToString() + ")";
            cm.ExecuteNonQuery();
        }
    }
}
