/*
 * Checks that the file at clsGlobal.dbSource exists and, if it does, stores a connection string in
 * a static field shared by every instance; RetreiveData runs SQL through that string, so setDB
 * must succeed before any query.
 */
using System;

namespace CommonLib
{
    /// <summary>
    /// Opens and queries the SQLite database at clsGlobal.dbSource (built from db/WTSDB.sql).
    /// </summary>
    public class clsDB
    {
        public bool setDB()
        {
            bool ret = false;

            System.IO.FileInfo dbFile = new System.IO.FileInfo(clsGlobal.dbSource); 
                        
            // A missing file returns false and leaves conString unchanged, which is null until a
            // call succeeds.
            if (dbFile.Exists)
            {
                conString = "Provider=Microsoft.JET.OLEDB.4.0;data source=" + clsGlobal.dbSource + ";Persist Security Info=False;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER";
                ret = true;
            }

            return ret;
        }
    public System.Data.DataSet RetreiveData(string strSQL)
        {
            System.Data.DataSet ds = new System.Data.DataSet();

            // Any exception is swallowed, so a failed query returns an empty or partly filled
            // DataSet instead of an error.
            try
            {
                using (Mono.Data.Sqlite.SqliteConnection con = new Mono.Data.Sqlite.SqliteConnection(conString))
                {
                    con.Open();

                    Mono.Data.Sqlite.SqliteDataAdapter dsAdapter = new Mono.Data.Sqlite.SqliteDataAdapter(strSQL, conString);
                    dsAdapter.Fill(ds);
                    con.Close();
                }
            }
            catch (Exception)
            {

            }
            return ds;
        }

        static string conString;
    }
}
