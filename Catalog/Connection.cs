/*
 * Keeps one MySQL connection in a static field for the whole application. GetInstance returns it
 * while it is open; otherwise it builds a new one from Settings and opens it. When opening fails
 * the method returns null, so every caller has to check for null.
 */
using System;
using MySql.Data.MySqlClient;

namespace Catalog
{
    //Одно соединение с БД на всё приложение
    public class Connection
    {
        private static MySqlConnection connection;

        //Открытое соединение или null, если подключиться не удалось
        public static MySqlConnection GetInstance()
        {
            // A closed or broken connection is not reused; it is replaced.
            if (connection != null && connection.State == System.Data.ConnectionState.Open)
            {
                return connection;
            }

            Settings settings = Settings.GetInstance();
            MySqlConnectionStringBuilder sb = new MySqlConnectionStringBuilder();
            sb.Server = settings.server;
            sb.Database = settings.database;
            sb.UserID = settings.user;
            sb.Password = settings.password;
            // utf8mb4 lets text columns carry any Unicode character, including the Cyrillic
            // labels.
            sb.CharacterSet = "utf8mb4";
            try
            {
                connection = new MySqlConnection(sb.ConnectionString);
                connection.Open();
            }
            catch (Exception)
            {
                // The error is dropped, and null is the only failure signal.
                connection = null;
            }
            return connection;
        }
    }
}
