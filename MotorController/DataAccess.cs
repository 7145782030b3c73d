/*
 * Reads parameter sets from a spreadsheet workbook into ParameterDict, and writes text out as
 * semicolon-terminated lines. LoadXls turns each sheet whose name contains "Set_" into a set,
 * keyed by sheet name, and each row whose first cell starts with "P_" or "Para" into an item. The
 * dictionary keeps its entries across calls. Errors go to the callback passed to the constructor
 * instead of being thrown.
 */
using Shared.Model;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Text;

namespace MotorController
{
	public class DataAccess
	{
		private Action<string> showError;

		public Dictionary<string, ParameterSet> ParameterDict { get; set; }

		public DataAccess(Action<string> ShowError)
		{
			this.showError = ShowError;
			ParameterDict = new Dictionary<string, ParameterSet>();
		}

		public void LoadXls(string filepath)
		{
			if (File.Exists(filepath))
			{
				try
				{
					using (FileStream stream = File.Open(filepath, FileMode.Open, FileAccess.Read))
					{
						using (var reader = ExcelDataReader.ExcelReaderFactory.CreateReader(stream))
						{
							// Walks every row of every result before AsDataSet builds the tables.
							do
							{
								while (reader.Read())
								{
								}
							} while (reader.NextResult());

							// Use the AsDataSet extension method
							var result = reader.AsDataSet();

							if (result != null)
							{
								foreach (DataTable table in result.Tables)
								{
									if (table.TableName.Contains("Set_"))
									{
										ParameterSet set = new ParameterSet();
										foreach (DataRow row in table.Rows)
										{
											try
											{
												if (row.ItemArray.GetValue(0).ToString().StartsWith("P_") || row.ItemArray.GetValue(0).ToString().StartsWith("Para"))
												{
													// Column 3 is the index, 4 the separator code, 5 the
													// value, 6 the end-char code and 7 the wait time in
													// milliseconds.
													// Rows with an empty index cell are skipped instead
													// of failing.
													if (row.ItemArray[3] is DBNull)
													{
														continue;
													}
													ParameterItem parameter = new ParameterItem();

													int convertedindex;
													if (int.TryParse(row.ItemArray.GetValue(3).ToString(), out convertedindex))
													{
														// Single-digit numeric indexes are zero-padded to
														// two characters, so 7 becomes "07" and 12 stays
														// "12". Non-numeric text is kept as it is.
														if (convertedindex < 10)
														{
															parameter.Index = ("0" + convertedindex);
														}
														else
														{
															parameter.Index = row.ItemArray.GetValue(3).ToString();
														}
													}
													else
													{
														parameter.Index = row.ItemArray.GetValue(3).ToString();
													}


													// The cell holds a character code, so 59 becomes
													// ";".
													parameter.Separator = Convert.ToString(Convert.ToChar(int.Parse(row.ItemArray.GetValue(4).ToString())));
													parameter.Value = row.ItemArray.GetValue(5).ToString();
													// A parse failure here or in the separator or
													// end-char cells goes to the catch below.
													parameter.WaitTime = int.Parse(row.ItemArray.GetValue(7).ToString());
													parameter.EndChar = Convert.ToString(Convert.ToChar(int.Parse(row.ItemArray.GetValue(6).ToString())));
													set.ParameterList.Add(parameter);
												}
											}
											catch (Exception)
											{
												// One bad row ends the whole load. Sets stored from
												// earlier sheets stay in ParameterDict.
												this.showError(string.Format("Error while reading the parameter file: {0}", filepath));
												return;
											}
										}
										// A sheet needs at least two items to be kept, so a sheet
										// with one item is dropped.
										if (set.ParameterList.Count > 1)
										{
											// A sheet read again replaces the set of the same name.
											this.ParameterDict[table.TableName] = set;
										}
									}
								}
							}
							else
							{
								this.showError(string.Format("Error while reading the parameter file: {0}", filepath));
								return;
							}
						}
					}
					// Counts the whole dictionary, including sets from earlier calls, so this
					// message appears only when nothing has been loaded at all.
					if (ParameterDict.Count == 0)
					{
						this.showError(string.Format("No readable parameter in file: {0}", filepath));
					}
				}
				catch (Exception)
				{
					this.showError(string.Format("Error while reading the parameter file: {0}", filepath));
				}
			}
			else
			{
				this.showError(string.Format("Error while reading the parameter file: {0}", filepath));
			}
		}

		/// <summary>
		/// Writes each non-blank line of text followed by ";" and a newline, and overwrites
		/// filepath. Null or empty text writes no file.
		/// </summary>
		public void SaveAsCsv(string text, string filepath)
		{
			if (string.IsNullOrEmpty(text))
				return;

			StringBuilder sb = new StringBuilder();

			char[] split = new char[] { '\r', '\n' };
			// Splitting on CR and LF separately with RemoveEmptyEntries drops blank lines. For
			// example, "a\r\n\r\nb" yields "a" and "b", which are written as "a;" and "b;".
			var linesIn = text.Split(split, StringSplitOptions.RemoveEmptyEntries);
			foreach (string lineIn in linesIn)
			{
				sb.Append(lineIn);
				sb.AppendLine(";");
			}

			try
			{
				// Encoding.UTF8 makes StreamWriter start the file with a byte-order mark.
				using (StreamWriter writer = new StreamWriter(filepath, false, Encoding.UTF8))
				{
					writer.Write(sb.ToString());
				}
			}
			catch (Exception)
			{
				this.showError(string.Format("Error while writing the file: {0}", filepath));
			}
		}
	}
}
