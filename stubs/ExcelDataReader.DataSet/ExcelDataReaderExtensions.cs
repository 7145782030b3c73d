// Stand-in for the package ExcelDataReader.DataSet (not served by the registry): the one
// extension DataAccess.LoadXls calls, written for this project.
using System;
using System.Data;

namespace ExcelDataReader
{
    public static class ExcelDataReaderExtensions
    {
        /// <summary>
        /// Reads the workbook from its first sheet: one DataTable per sheet, named after the sheet,
        /// one DataRow per row, each cell as the reader gives it (DBNull for an empty cell).
        /// </summary>
        public static DataSet AsDataSet(this IExcelDataReader reader)
        {
            reader.Reset();
            var result = new DataSet();
            do
            {
                var table = new DataTable(reader.Name);
                while (reader.Read())
                {
                    while (table.Columns.Count < reader.FieldCount)
                        table.Columns.Add(null, typeof(object));

                    var row = table.NewRow();
                    for (int i = 0; i < reader.FieldCount; i++)
                        row[i] = reader.GetValue(i) ?? DBNull.Value;
                    table.Rows.Add(row);
                }
                result.Tables.Add(table);
            } while (reader.NextResult());
            return result;
        }
    }
}
