/*
 * Keeps an error log as an XML file in the user's roaming application data folder, under a company
 * and product subfolder taken from the Application settings. On construction, if the file is
 * missing, the folder is created and the file is written holding an empty seven-column table and
 * its schema. SaveExceptionToLog reads the whole file, appends one row built from an exception,
 * and rewrites the whole file, so each call does a full read and a full write.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.IO;
using System.Security.AccessControl;
using System.Security.Permissions;

namespace CommonLib
{
    public class clsErrLog
    {
        private string errorlogfilepath;
        public clsErrLog()
        {
            // Application.CompanyName and Application.ProductName come from the entry assembly's
            // attributes, so every program using this class writes to its own folder.
            string companyFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.CompanyName);
            string productFolder = System.IO.Path.Combine(companyFolder, Application.ProductName);
            string fileName = System.IO.Path.Combine(productFolder, "error_log.xml");
            errorlogfilepath = fileName;
            // The file and its folders are created only when missing; an existing file is read as
            // is, so its first table must keep the column order below.
            if (!File.Exists(errorlogfilepath))
            {
                Directory.CreateDirectory(productFolder);
                CreateLogFile(errorlogfilepath);
            }
        }

        /// <summary>
        /// Overwrites any existing file at the given path with an empty log.
        /// </summary>
        public void CreateLogFile(string errorlogfilepath)
        {
            DataSet errordataset = new DataSet();
            DataTable errordatatable = new DataTable();
            DataColumn dataColumn_1 = new DataColumn("Error_File", System.Type.GetType("System.String"));
            DataColumn dataColumn_2 = new DataColumn("Function_Name", System.Type.GetType("System.String"));
            DataColumn dataColumn_3 = new DataColumn("Error_DateTime", System.Type.GetType("System.DateTime"));
            DataColumn dataColumn_4 = new DataColumn("Error_Description", System.Type.GetType("System.String"));
            DataColumn dataColumn_5 = new DataColumn("Error_Source", System.Type.GetType("System.String"));
            DataColumn dataColumn_6 = new DataColumn("Error_Stack_Trace", System.Type.GetType("System.String"));
            DataColumn dataColumn_7 = new DataColumn("Error_Caused_By_Method", System.Type.GetType("System.String"));
            errordatatable.Columns.Add(dataColumn_1);
            errordatatable.Columns.Add(dataColumn_2);
            errordatatable.Columns.Add(dataColumn_3);
            errordatatable.Columns.Add(dataColumn_4);
            errordatatable.Columns.Add(dataColumn_5);
            errordatatable.Columns.Add(dataColumn_6);
            errordatatable.Columns.Add(dataColumn_7);
            errordataset.Tables.Add(errordatatable);
            // The schema is written so that ReadXml restores the columns and their types even when
            // the table has no rows; without it, an empty table would leave nothing for
            // SaveExceptionToLog to index into.
            errordataset.WriteXml(errorlogfilepath, XmlWriteMode.WriteSchema);
        }

        public void SaveExceptionToLog(string FileName, string FuncName, Exception ex)
        {
            DataSet errordataset = new DataSet();
            errordataset.ReadXml(errorlogfilepath);
            // NewRow only builds a row that matches the table's columns; the row joins the table
            // at Rows.Add below.
            DataRow datarow = errordataset.Tables[0].NewRow();
            datarow[0] = FileName;
            datarow[1] = FuncName;
            datarow[2] = DateTime.Now.ToString();
            datarow[3] = ex.Message;
            datarow[4] = ex.Source;
            datarow[5] = ex.StackTrace;
            // TargetSite is the method that threw, stored in the string column
            // Error_Caused_By_Method.
            datarow[6] = ex.TargetSite;
            errordataset.Tables[0].Rows.Add(datarow);
            // Marks all rows, old and new, as unchanged before the file is rewritten.
            errordataset.AcceptChanges();
          
            // Replaces the whole file, including the schema, so the next read still sees the same
            // column types.
            errordataset.WriteXml(errorlogfilepath, XmlWriteMode.WriteSchema);
        }
    }
}
