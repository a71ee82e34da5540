using System;
using System.Linq;
using System.Data.SQLite;
using System.Data.OleDb;

namespace dllConvertDBLesson
{
    public class LessonDatabaseConverter
    {
        public string mpath = "";
        public string fpath = "";
        public string fpathios = "";

        // The tables frmexportnotes fills in the content package's author_db.mdb, with the columns the mobile apps get.
        private static readonly string[][] Tables =
        {
            new[] { "Tbl_Notes", "notes_ind INTEGER", "notes_title TEXT", "notes_cont TEXT", "notes_type TEXT", "l1id INTEGER", "l2id INTEGER", "l3id INTEGER", "selected BOOLEAN" },
            new[] { "Tbl_Notes_category", "notes_ind INTEGER", "notes_catname TEXT", "notes_type TEXT", "l1id INTEGER", "l2id INTEGER" },
            new[] { "Cand_Details", "candid INTEGER", "candname TEXT", "candemailid TEXT", "candpassword TEXT", "user_id TEXT", "adminid TEXT" },
            new[] { "group_details", "groupid INTEGER", "groupname TEXT" },
            new[] { "section_details", "sectionid INTEGER", "sectionname TEXT", "groupid INTEGER" },
            new[] { "subsection_details", "subsectionid INTEGER", "subsectionname TEXT", "sectionid INTEGER", "groupid INTEGER" },
            new[] { "Tbl_Examgrouplink", "srno INTEGER", "typeid TEXT", "candid INTEGER", "groupname TEXT", "examname TEXT", "subtestname TEXT", "sectionname TEXT", "subsectionname TEXT" },
            new[] { "Singuser_login", "User_id TEXT", "User_Name TEXT" },
            new[] { "AdminConfig", "ExamNum TEXT", "ExamName TEXT" }
        };

        /// <summary>
        /// Takes the folder of an exported content package, which holds author_db.mdb, and writes author_db.sqlite for
        /// Android and author_db_ios.sqlite for iOS beside it, each with the content tables above (the content, its
        /// levels, the candidates, classes, sections, groups and their links, the login and the content's name).
        /// Exceptions from file, OLE DB or SQLite calls reach the caller; true is returned when both files are written.
        /// </summary>
        public bool ConvertDatabase(string mdbFilepath)
        {
            mpath = (mdbFilepath + "/author_db.mdb").Replace("\\", "/");
            fpath = (mdbFilepath + "/author_db.sqlite").Replace("\\", "/");
            fpathios = (mdbFilepath + "/author_db_ios.sqlite").Replace("\\", "/");
            CopyTables(fpath);
            CopyTables(fpathios);
            return true;
        }

        /// <summary>
        /// Rebuilds the SQLite file from nothing and copies every row of each table into it, in one transaction.
        /// </summary>
        private void CopyTables(string sqlitepath)
        {
            if (System.IO.File.Exists(sqlitepath) == true)
            {
                System.IO.File.Delete(sqlitepath);
            }
            SQLiteConnection.CreateFile(sqlitepath);
            string conStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mpath + ";Persist Security Info=True;Jet OLEDB:Database Password=<DATABASE_PASSWORD>";
            using (OleDbConnection mdbConnection = new OleDbConnection(conStr))
            using (SQLiteConnection sqliteConnection = new SQLiteConnection("data source=" + sqlitepath))
            {
                mdbConnection.Open();
                sqliteConnection.Open();
                using (SQLiteTransaction transaction = sqliteConnection.BeginTransaction())
                {
                    foreach (string[] table in Tables)
                    {
                        string[] columns = table.Skip(1).Select(c => c.Split(' ')[0]).ToArray();
                        using (SQLiteCommand command = new SQLiteCommand("CREATE TABLE `" + table[0] + "` (" + string.Join(", ", table.Skip(1)) + ")", sqliteConnection))
                        {
                            command.ExecuteNonQuery();
                        }
                        OleDbDataReader reader = new OleDbCommand("Select " + string.Join(",", columns) + " from " + table[0], mdbConnection).ExecuteReader();
                        while (reader.Read())
                        {
                            using (SQLiteCommand command = new SQLiteCommand("Insert Into `" + table[0] + "` Values(" + string.Join(",", columns.Select(c => "@" + c)) + ")", sqliteConnection))
                            {
                                for (int i = 0; i < columns.Length; i++)
                                {
                                    command.Parameters.AddWithValue("@" + columns[i], reader[i]);
                                }
                                command.ExecuteNonQuery();
                            }
                        }
                        reader.Close();
                    }
                    transaction.Commit();
                }
            }
        }
    }
}
