// A stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0) behind System.Data.OleDb: only
// the members WelneTra calls, handing the work to SQLite through Mono.Data.Sqlite. The Data Source
// of the connection string names the database file; the password is not used. The SQL is run as
// written, except for the Jet forms the program uses, which are translated on the way: &
// concatenation, TOP n, ISNULL(x), @@IDENTITY and the functions FORMAT, CDATE, YEAR, MONTH, DAY
// and DATE(). ? markers are bound by position, each value converted by its OleDbType; dates are
// kept as text yyyy-MM-dd HH:mm:ss, so that =, <= and MAX order them as dates.
using System;
using System.Collections;
using System.Globalization;
using System.IO;
using System.Text;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
	public enum OleDbType
	{
		Integer = 3,
		Double = 5,
		TinyInt = 16,
		Binary = 128,
		DBDate = 133,
		DBTimeStamp = 135,
		VarChar = 200
	}

	public sealed class OleDbConnection
	{
		internal readonly SqliteConnection Sqlite;

		static OleDbConnection()
		{
			// Registered functions are bound to every connection opened afterwards.
			foreach (Type function in new Type[] { typeof(JetFormat), typeof(JetCDate), typeof(JetYear), typeof(JetMonth), typeof(JetDay), typeof(JetDate), typeof(JetIsNull) })
			{
				SqliteFunction.RegisterFunction(function);
			}
		}

		public OleDbConnection(string connectionString)
		{
			string file = null;

			foreach (string pair in connectionString.Split(';'))
			{
				int equals = pair.IndexOf('=');
				if (equals > 0 && string.Equals(pair.Substring(0, equals).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase))
				{
					file = pair.Substring(equals + 1).Trim();
				}
			}

			if (string.IsNullOrEmpty(file))
			{
				throw new ArgumentException("The connection string names no Data Source.");
			}

			// SQLite opens the file itself, so a Windows path is turned into this system's form.
			file = file.Replace('\\', Path.DirectorySeparatorChar);
			// Like Jet, a missing file fails at Open instead of being created.
			Sqlite = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, FailIfMissing = true }.ToString());
		}

		public void Open()
		{
			Sqlite.Open();
		}

		public void Close()
		{
			Sqlite.Close();
		}
	}

	public sealed class OleDbCommand : IDisposable
	{
		private readonly OleDbParameterCollection parameters = new OleDbParameterCollection();

		public OleDbCommand()
		{
		}

		public OleDbCommand(string cmdText, OleDbConnection connection)
		{
			CommandText = cmdText;
			Connection = connection;
		}

		public string CommandText { get; set; }

		public OleDbConnection Connection { get; set; }

		public OleDbParameterCollection Parameters
		{
			get { return parameters; }
		}

		public OleDbDataReader ExecuteReader()
		{
			SqliteCommand command = Prepare();
			try
			{
				return new OleDbDataReader(command, command.ExecuteReader());
			}
			catch
			{
				command.Dispose();
				throw;
			}
		}

		public int ExecuteNonQuery()
		{
			using (SqliteCommand command = Prepare())
			{
				return command.ExecuteNonQuery();
			}
		}

		/// <summary>
		/// The first column of the first row, DBNull for a NULL, null when there is no row.
		/// </summary>
		public object ExecuteScalar()
		{
			using (SqliteCommand command = Prepare())
			{
				return command.ExecuteScalar();
			}
		}

		/// <summary>
		/// Each Execute call makes and frees its own SQLite command, so there is nothing left to free.
		/// </summary>
		public void Dispose()
		{
		}

		/// <summary>
		/// Parameter names play no part: the first parameters in the collection fill the ? markers
		/// in order, and any beyond the number of markers are left out, as with Jet.
		/// </summary>
		private SqliteCommand Prepare()
		{
			if (Connection == null)
			{
				throw new InvalidOperationException("Connection property has not been initialized.");
			}

			int markers;
			SqliteCommand command = new SqliteCommand(JetSql.Translate(CommandText ?? "", out markers), Connection.Sqlite);

			if (parameters.Count < markers)
			{
				throw new InvalidOperationException("No value given for one or more required parameters.");
			}

			for (int i = 0; i < markers; i++)
			{
				SqliteParameter parameter = new SqliteParameter();
				parameter.Value = parameters[i].Bound(i);
				command.Parameters.Add(parameter);
			}

			return command;
		}
	}

	public sealed class OleDbParameter
	{
		internal readonly string Name;
		// Null for AddWithValue, whose value is converted by its own type.
		internal readonly OleDbType? Type;

		internal OleDbParameter(string name, OleDbType? type, object value)
		{
			Name = name;
			Type = type;
			Value = value;
		}

		public object Value { get; set; }

		internal object Bound(int index)
		{
			object value = Value;

			if (value == null)
			{
				throw new InvalidOperationException("Parameter ?_" + (index + 1) + " has no default value.");
			}

			if (value is DBNull)
			{
				return value;
			}

			switch (Type)
			{
				case null:
					if (value is DateTime)
					{
						return JetSql.Text((DateTime)value);
					}
					if (value is bool)
					{
						return (bool)value ? -1L : 0L;
					}
					return value;
				case OleDbType.Integer:
				case OleDbType.TinyInt:
					return Convert.ToInt64(value, CultureInfo.CurrentCulture);
				case OleDbType.Double:
					return Convert.ToDouble(value, CultureInfo.CurrentCulture);
				case OleDbType.DBDate:
					return JetSql.Text(JetSql.ToDate(value).Date);
				case OleDbType.DBTimeStamp:
					return JetSql.Text(JetSql.ToDate(value));
				case OleDbType.Binary:
					return value;
				default:
					return Convert.ToString(value, CultureInfo.CurrentCulture);
			}
		}
	}

	public sealed class OleDbParameterCollection
	{
		private readonly ArrayList items = new ArrayList();

		public int Count
		{
			get { return items.Count; }
		}

		public OleDbParameter this[int index]
		{
			get { return (OleDbParameter)items[index]; }
		}

		public OleDbParameter this[string parameterName]
		{
			get
			{
				foreach (OleDbParameter parameter in items)
				{
					if (string.Equals(parameter.Name, parameterName, StringComparison.OrdinalIgnoreCase))
					{
						return parameter;
					}
				}
				throw new IndexOutOfRangeException("No parameter named " + parameterName + ".");
			}
		}

		public OleDbParameter Add(string name, OleDbType oleDbType)
		{
			return Add(name, oleDbType, 0);
		}

		public OleDbParameter Add(string name, OleDbType oleDbType, int size)
		{
			OleDbParameter parameter = new OleDbParameter(name, oleDbType, null);
			items.Add(parameter);
			return parameter;
		}

		public OleDbParameter AddWithValue(string parameterName, object value)
		{
			OleDbParameter parameter = new OleDbParameter(parameterName, null, value);
			items.Add(parameter);
			return parameter;
		}

		public void Clear()
		{
			items.Clear();
		}
	}

	public sealed class OleDbDataReader
	{
		private readonly SqliteCommand command;
		private readonly SqliteDataReader reader;

		internal OleDbDataReader(SqliteCommand command, SqliteDataReader reader)
		{
			this.command = command;
			this.reader = reader;
		}

		public bool HasRows
		{
			get { return reader.HasRows; }
		}

		public int FieldCount
		{
			get { return reader.FieldCount; }
		}

		public bool Read()
		{
			return reader.Read();
		}

		public bool IsClosed
		{
			get { return reader.IsClosed; }
		}

		public void Close()
		{
			reader.Close();
			command.Dispose();
		}

		public byte GetByte(int ordinal)
		{
			return reader.GetByte(ordinal);
		}

		public DateTime GetDateTime(int ordinal)
		{
			return reader.GetDateTime(ordinal);
		}

		public decimal GetDecimal(int ordinal)
		{
			return reader.GetDecimal(ordinal);
		}

		public short GetInt16(int ordinal)
		{
			return reader.GetInt16(ordinal);
		}

		public int GetInt32(int ordinal)
		{
			return reader.GetInt32(ordinal);
		}

		public string GetString(int ordinal)
		{
			return reader.GetString(ordinal);
		}

		public object GetValue(int ordinal)
		{
			return reader.GetValue(ordinal);
		}

		public string GetName(int ordinal)
		{
			return reader.GetName(ordinal);
		}

		public int GetOrdinal(string name)
		{
			return reader.GetOrdinal(name);
		}
	}

	/// <summary>
	/// Rewrites Jet SQL for SQLite in one pass, copying '...' literals untouched.
	/// </summary>
	internal static class JetSql
	{
		internal const string DateFormat = "yyyy-MM-dd HH:mm:ss";

		internal static string Translate(string sql, out int markers)
		{
			StringBuilder text = new StringBuilder(sql.Length + 16);
			string limit = null;
			string previous = "";
			int depth = 0;
			int i = 0;

			markers = 0;

			while (i < sql.Length)
			{
				char c = sql[i];

				if (c == '\'')
				{
					int end = i + 1;
					while (end < sql.Length && !(sql[end] == '\'' && (end + 1 == sql.Length || sql[end + 1] != '\'')))
					{
						end += sql[end] == '\'' ? 2 : 1;
					}
					end = Math.Min(end + 1, sql.Length);
					text.Append(sql, i, end - i);
					i = end;
					previous = "";
				}
				else if (char.IsLetter(c) || c == '_')
				{
					int end = i;
					while (end < sql.Length && (char.IsLetterOrDigit(sql[end]) || sql[end] == '_'))
					{
						end++;
					}
					string word = sql.Substring(i, end - i).ToUpperInvariant();
					int next = end;
					while (next < sql.Length && char.IsWhiteSpace(sql[next]))
					{
						next++;
					}

					if (word == "TOP" && depth == 0 && limit == null && (previous == "SELECT" || previous == "DISTINCT"))
					{
						// SELECT TOP n ... becomes SELECT ... LIMIT n.
						int digits = next;
						while (digits < sql.Length && char.IsDigit(sql[digits]))
						{
							digits++;
						}
						limit = sql.Substring(next, digits - next);
						i = digits;
						continue;
					}

					// SQLite reads ISNULL as the postfix operator, so Jet's function gets its own name.
					text.Append(word == "ISNULL" && next < sql.Length && sql[next] == '(' ? "JET_ISNULL" : sql.Substring(i, end - i));
					previous = word;
					i = end;
				}
				else if (c == '@' && string.Compare(sql, i, "@@IDENTITY", 0, 10, StringComparison.OrdinalIgnoreCase) == 0)
				{
					text.Append("last_insert_rowid()");
					i += 10;
					previous = "";
				}
				else
				{
					if (c == '&')
					{
						text.Append("||");
					}
					else
					{
						text.Append(c);
						markers += c == '?' ? 1 : 0;
						depth += c == '(' ? 1 : c == ')' ? -1 : 0;
					}
					if (!char.IsWhiteSpace(c))
					{
						previous = "";
					}
					i++;
				}
			}

			if (limit != null)
			{
				text.Append(" LIMIT ").Append(limit);
			}

			return text.ToString();
		}

		internal static string Text(DateTime value)
		{
			return value.ToString(DateFormat, CultureInfo.InvariantCulture);
		}

		internal static DateTime ToDate(object value)
		{
			string text = value as string;
			DateTime date;

			if (text == null)
			{
				return Convert.ToDateTime(value, CultureInfo.CurrentCulture);
			}

			if (DateTime.TryParseExact(text, new string[] { DateFormat, "yyyy-MM-dd" }, CultureInfo.InvariantCulture, DateTimeStyles.None, out date))
			{
				return date;
			}

			// Text from the program, such as DateTime.Now.ToString, is in the user's culture, as
			// Jet read it; the time is kept to the second.
			date = DateTime.Parse(text, CultureInfo.CurrentCulture);
			return date.AddTicks(-(date.Ticks % TimeSpan.TicksPerSecond));
		}

		/// <summary>
		/// Null for a NULL, else the value as a date.
		/// </summary>
		internal static object Date(object value)
		{
			return value == null || value is DBNull ? null : (object)ToDate(value);
		}
	}

	/// <summary>
	/// FORMAT(value, format) with an Access number format (#,##0 KB) or date format
	/// (m/dd/yyyy h:nn AM/PM).
	/// </summary>
	[SqliteFunction(Name = "FORMAT", Arguments = 2, FuncType = FunctionType.Scalar)]
	internal sealed class JetFormat : SqliteFunction
	{
		public override object Invoke(object[] args)
		{
			object value = args[0];
			string format = Convert.ToString(args[1], CultureInfo.InvariantCulture);
			string text = value as string;
			DateTime date;
			double number;

			if (value == null || value is DBNull)
			{
				return null;
			}

			if (text == null)
			{
				return Convert.ToDouble(value, CultureInfo.InvariantCulture).ToString(format, CultureInfo.CurrentCulture);
			}

			if (DateTime.TryParseExact(text, new string[] { JetSql.DateFormat, "yyyy-MM-dd" }, CultureInfo.InvariantCulture, DateTimeStyles.None, out date))
			{
				return date.ToString(DateFormat(format), CultureInfo.CurrentCulture);
			}

			if (double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out number))
			{
				return number.ToString(format, CultureInfo.CurrentCulture);
			}

			return text;
		}

		/// <summary>
		/// Access date tokens in .NET form: m is the month, or the minute right after an hour; n is
		/// the minute; h is a 12-hour hour when AM/PM is given.
		/// </summary>
		private static string DateFormat(string format)
		{
			StringBuilder result = new StringBuilder();
			bool twelveHour = format.IndexOf("AM/PM", StringComparison.OrdinalIgnoreCase) >= 0;
			bool afterHour = false;
			int i = 0;

			while (i < format.Length)
			{
				if (string.Compare(format, i, "AM/PM", 0, 5, StringComparison.OrdinalIgnoreCase) == 0)
				{
					result.Append("tt");
					i += 5;
					continue;
				}

				char c = char.ToLowerInvariant(format[i]);
				int run = 1;
				while (i + run < format.Length && char.ToLowerInvariant(format[i + run]) == c)
				{
					run++;
				}

				switch (c)
				{
					case 'y':
						result.Append(run > 2 ? "yyyy" : "yy");
						break;
					case 'm':
						result.Append(run > 2 ? new string('M', Math.Min(run, 4)) : new string(afterHour ? 'm' : 'M', run));
						break;
					case 'n':
						result.Append('m', Math.Min(run, 2));
						break;
					case 'd':
						result.Append('d', Math.Min(run, 4));
						break;
					case 'h':
						result.Append(twelveHour ? 'h' : 'H', Math.Min(run, 2));
						break;
					case 's':
						result.Append('s', Math.Min(run, 2));
						break;
					default:
						for (int j = 0; j < run; j++)
						{
							if (char.IsLetterOrDigit(c))
							{
								result.Append('\\');
							}
							result.Append(format[i + j]);
						}
						break;
				}

				if (char.IsLetter(c))
				{
					afterHour = c == 'h';
				}
				i += run;
			}

			return result.Length == 1 ? "%" + result : result.ToString();
		}
	}

	[SqliteFunction(Name = "CDATE", Arguments = 1, FuncType = FunctionType.Scalar)]
	internal sealed class JetCDate : SqliteFunction
	{
		public override object Invoke(object[] args)
		{
			DateTime date;

			// The program hands it MM/dd/yyyy text written in the user's culture.
			if (args[0] is string && DateTime.TryParseExact((string)args[0], "MM/dd/yyyy", CultureInfo.CurrentCulture, DateTimeStyles.None, out date))
			{
				return JetSql.Text(date);
			}

			object value = JetSql.Date(args[0]);
			return value == null ? null : JetSql.Text((DateTime)value);
		}
	}

	[SqliteFunction(Name = "YEAR", Arguments = 1, FuncType = FunctionType.Scalar)]
	internal sealed class JetYear : SqliteFunction
	{
		public override object Invoke(object[] args)
		{
			object value = JetSql.Date(args[0]);
			return value == null ? null : (object)(long)((DateTime)value).Year;
		}
	}

	[SqliteFunction(Name = "MONTH", Arguments = 1, FuncType = FunctionType.Scalar)]
	internal sealed class JetMonth : SqliteFunction
	{
		public override object Invoke(object[] args)
		{
			object value = JetSql.Date(args[0]);
			return value == null ? null : (object)(long)((DateTime)value).Month;
		}
	}

	[SqliteFunction(Name = "DAY", Arguments = 1, FuncType = FunctionType.Scalar)]
	internal sealed class JetDay : SqliteFunction
	{
		public override object Invoke(object[] args)
		{
			object value = JetSql.Date(args[0]);
			return value == null ? null : (object)(long)((DateTime)value).Day;
		}
	}

	/// <summary>
	/// DATE() with no argument: today at midnight, in the stored date form.
	/// </summary>
	[SqliteFunction(Name = "DATE", Arguments = 0, FuncType = FunctionType.Scalar)]
	internal sealed class JetDate : SqliteFunction
	{
		public override object Invoke(object[] args)
		{
			return JetSql.Text(DateTime.Today);
		}
	}

	/// <summary>
	/// Jet's ISNULL(x): True (-1) for a NULL, else False (0).
	/// </summary>
	[SqliteFunction(Name = "JET_ISNULL", Arguments = 1, FuncType = FunctionType.Scalar)]
	internal sealed class JetIsNull : SqliteFunction
	{
		public override object Invoke(object[] args)
		{
			return args[0] == null || args[0] is DBNull ? -1L : 0L;
		}
	}
}
