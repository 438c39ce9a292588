using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using MySql.Data.MySqlClient;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Catalog.Tests
{
    // Drives the forms as a user would: private controls and handlers by name, and every modal dialog
    // that opens while an action runs handed to a handler from a WinForms timer.
    static class Ui
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The owner's type and its bases, where private members of each stand.
        static IEnumerable<Type> Types(object owner)
        {
            for (Type t = owner.GetType(); t != null; t = t.BaseType)
                yield return t;
        }

        public static T Get<T>(object owner, string name)
        {
            FieldInfo f = Types(owner).Select(t => t.GetField(name, Any)).FirstOrDefault(x => x != null);
            if (f == null) throw new MissingFieldException(name);
            return (T)f.GetValue(owner);
        }

        public static object Call(object owner, string name, params object[] args)
        {
            MethodInfo m = Types(owner).SelectMany(t => t.GetMethods(Any)).First(x => x.Name == name && x.GetParameters().Length == args.Length
                && (args.Length == 0 || x.GetParameters()[0].ParameterType.IsInstanceOfType(args[0]) || args[0] == null));
            return Invoke(m, owner, args);
        }

        // Runs m, throwing what it threw rather than the reflection wrapper around it.
        static object Invoke(MethodInfo m, object owner, params object[] args)
        {
            try { return m.Invoke(owner, args); }
            catch (TargetInvocationException e) { System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(e.InnerException).Throw(); throw; }
        }

        // Runs action; each dialog it opens goes to handle once. Returns the dialogs' captions in order.
        public static List<string> Dialogs(Action action, Action<Form> handle)
        {
            List<string> seen = new List<string>();
            List<Form> known = Application.OpenForms.Cast<Form>().ToList();
            Timer timer = new Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Visible && !known.Contains(f)).ToList())
                {
                    known.Add(f);
                    seen.Add(f.Text);
                    Form dialog = f;
                    f.BeginInvoke((Action)(() => handle(dialog)));
                }
            };
            timer.Start();
            try { action(); }
            finally { timer.Stop(); timer.Dispose(); }
            return seen;
        }

        // Answers every dialog with the given result.
        public static List<string> Answer(DialogResult answer, Action action)
        {
            return Dialogs(action, f => f.DialogResult = answer);
        }

        // What the desktop stand-in (stubs/desktop/open) was asked to open while action ran.
        public static string Opened(Action action)
        {
            string log = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("HANDOFF_OPENER")), "opened.log");
            Func<string[]> lines = () => System.IO.File.Exists(log) ? System.IO.File.ReadAllLines(log) : new string[0];
            int before = lines().Length;
            action();
            for (int i = 0; i < 100 && lines().Length == before; i++) System.Threading.Thread.Sleep(50);
            return lines().Skip(before).First().Split('\t')[1];
        }

        // A click of the mouse's left or right button over a grid cell, through the grid's own handling of the
        // button's down and up messages, as the window system hands them over.
        public static void Mouse(DataGridView grid, int column, int row, bool right = false)
        {
            System.Drawing.Rectangle cell = grid.GetCellDisplayRectangle(column, row, false);
            IntPtr at = (IntPtr)(((cell.Top + cell.Height / 2) << 16) | (cell.Left + cell.Width / 2));
            int down = right ? 0x204 : 0x201;
            MethodInfo wndProc = typeof(Control).GetMethod("WndProc", Any);
            Invoke(wndProc, grid, Message.Create(grid.Handle, down, (IntPtr)(right ? 2 : 1), at));
            Invoke(wndProc, grid, Message.Create(grid.Handle, down + 1, IntPtr.Zero, at));
        }

        public static void Set(object owner, string name, object value)
        {
            owner.GetType().GetField(name, Any).SetValue(owner, value);
        }

        public static void Fill(Form form, params string[] nameValues)
        {
            for (int i = 0; i < nameValues.Length; i += 2)
                Get<Control>(form, nameValues[i]).Text = nameValues[i + 1];
        }
    }

    // A fresh catalog_test database (schema from the program) for each test class instance.
    public class Db : IDisposable
    {
        public Db()
        {
            Restart();
            System.IO.File.Delete(System.IO.Path.Combine(Application.StartupPath, "settings.xml"));
            Settings.GetInstance().database = "catalog_test";
            foreach (string table in new[] { "tree", "korpus", "elements", "operations" })
                Exec("delete from " + table);
        }

        // What a new start of the program finds: settings read again, no connection yet.
        public static void Restart()
        {
            typeof(Settings).GetField("instance", BindingFlags.Static | BindingFlags.NonPublic).SetValue(null, null);
            typeof(Connection).GetField("connection", BindingFlags.Static | BindingFlags.NonPublic).SetValue(null, null);
        }

        public static void Exec(string sql, params object[] values)
        {
            MySqlCommand cm = Connection.GetInstance().CreateCommand();
            cm.CommandText = sql;
            for (int i = 0; i < values.Length; i++) cm.Parameters.AddWithValue("@p" + i, values[i]);
            cm.ExecuteNonQuery();
        }

        public static object Scalar(string sql, params object[] values)
        {
            MySqlCommand cm = Connection.GetInstance().CreateCommand();
            cm.CommandText = sql;
            for (int i = 0; i < values.Length; i++) cm.Parameters.AddWithValue("@p" + i, values[i]);
            return cm.ExecuteScalar();
        }

        public static int Tree(string name, int id_parent)
        {
            Exec("insert into tree(name, id_parent) values(@p0, @p1)", name, id_parent);
            return Convert.ToInt32(Scalar("select LAST_INSERT_ID()"));
        }

        public static int Element(string name, int count, int id_tree, int porog = 0, string smd = "", int id_korpus = 0, string description = "", byte[] datasheet = null)
        {
            Exec("insert into elements(name, count, description, datasheet, id_korpus, id_tree, num_cell, smd, porog) values(@p0, @p1, @p2, @p3, @p4, @p5, 1, @p6, @p7)",
                name, count, description, datasheet, id_korpus, id_tree, smd, porog);
            return Convert.ToInt32(Scalar("select LAST_INSERT_ID()"));
        }

        public void Dispose() { }
    }
}
