/*
 * Converts loosely typed values and text into numbers, booleans and dates, using a caller's
 * default whenever conversion fails, and formats dates in the Gregorian and Persian calendars.
 * Every fixed piece of text (strip strings, formats, labels, separators, the config file path)
 * comes from StringTable.ReadPackedString. The To*OrDefault methods call ToString and then the
 * matching Parse* method, so a null value or a failed parse both give the default. ToDataTable
 * works with the nested DataTableBuilder, which holds the shared properties, table and row buffer
 * while rows are added. The remaining helpers cover labels, enum positions, hex text, reflection
 * calls, a config lookup and the local address.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.ComponentModel;
using System.Text;
using System.IO;
using System.Drawing;
using System.Net;
using System.Reflection;
namespace App
{
    internal class ConversionHelper
    {
        public ConversionHelper() {}
		public static string DefaultText = "";
		public static string FallbackText = "";
		/// <summary>
		/// A null value makes ToString throw, and the catch turns that into defaultValue.
		/// </summary>
		public static string ToStringOrDefault(object value, string defaultValue) { try { return value.ToString(); } catch { return defaultValue; } }
		public static long ToInt64OrDefault(object value, long defaultValue) { try { return ParseInt64(value.ToString(), defaultValue); } catch { return defaultValue; } }
		public static double ToDoubleOrDefault(object value, double defaultValue) { try { return ParseDouble(value.ToString(), defaultValue); } catch { return defaultValue; } }
		public static float ToSingleOrDefault(object value, float defaultValue) { try { return ParseSingle(value.ToString(), defaultValue); } catch { return defaultValue; } }
		public static int ToInt32OrDefault(object value, int defaultValue) { try { return ParseInt32(value.ToString(), defaultValue); } catch { return defaultValue; } }
		/// <summary>
		/// Only a value that parses to exactly 1 is true, so "2" gives false. The default is passed
		/// on as 1 or 0, so unparsable input keeps defaultValue.
		/// </summary>
		public static bool ToBooleanOrDefault(object value, bool defaultValue) { try { int fallback = defaultValue ? 1 : 0; return ToInt32OrDefault(value, fallback) == 1; } catch { return defaultValue; } }
		/// <summary>
		/// Two table strings are removed before parsing, and TryParse uses the current culture. A
		/// null text throws here; only the To*OrDefault callers catch that.
		/// </summary>
		public static int ParseInt32(string text, int defaultValue) { text = text.Replace(StringTable.ReadPackedString(1522), ""); text = text.Replace(StringTable.ReadPackedString(1525), ""); int result; if (!int.TryParse(text, out result)) return defaultValue; else return result; }
		public static long ParseInt64(string text, long defaultValue) { text = text.Replace(StringTable.ReadPackedString(1522), ""); text = text.Replace(StringTable.ReadPackedString(1525), ""); long result; if (!long.TryParse(text, out result)) return defaultValue; else return result; }
		public static double ParseDouble(string text, double defaultValue) { text = text.Replace(StringTable.ReadPackedString(1522), ""); text = text.Replace(StringTable.ReadPackedString(1525), ""); double result; if (!double.TryParse(text, out result)) return defaultValue; else return result; }
		public static float ParseSingle(string text, float defaultValue) { text = text.Replace(StringTable.ReadPackedString(1522), ""); text = text.Replace(StringTable.ReadPackedString(1525), ""); float result; if (!float.TryParse(text, out result)) return defaultValue; else return result; }
		/// <summary>
		/// Unlike the numeric parsers, only the first table string is removed here.
		/// </summary>
		public static DateTime ParseDateTime(string text, DateTime defaultValue) { text = text.Replace(StringTable.ReadPackedString(1522), ""); DateTime result; if (!DateTime.TryParse(text, out result)) return defaultValue; else return result; }
		/// <summary>
		/// A box that is blank once a table string is removed and the rest trimmed counts as valid.
		/// Only non-blank text that fails to parse shows a message and returns false.
		/// </summary>
		public static bool ValidateDateInput(MaskedTextBox dateBox){ bool isValid = true; DateTime parsed; bool isEmpty = dateBox.Text.Replace(StringTable.ReadPackedString(1528), "").Trim().Length <= 0; if (!isEmpty) { if (!DateTime.TryParse(dateBox.Text.Trim(), out parsed)) { MessageBox.Show(StringTable.ReadPackedString(1531)); isValid = false; } } return isValid;} 
		/// <summary>
		/// Properties, Table and RowValues must all be set before the items are walked, because
		/// AddRow reads all three. Column order matches descriptor order, and AddRow fills the
		/// shared buffer in that order.
		/// </summary>
		public static DataTable ToDataTable<T>(List<T> items){ PropertyDescriptor property; DataTableBuilder<T> builder = new DataTableBuilder<T>(); builder.Properties = TypeDescriptor.GetProperties(typeof(T)); builder.Table = new DataTable(); builder.Table.BeginInit(); for (int index = 0; index < builder.Properties.Count; index++) { property = builder.Properties[index]; builder.Table.Columns.Add(property.Name, property.PropertyType); } builder.RowValues = new object[builder.Properties.Count]; items.ForEach(new Action<T>(builder.AddRow)); builder.Table.EndInit(); return builder.Table;}
		/// <summary>
		/// Index 4 alone depends on mode: SelectLabel(3, 4) reads entry 1691, and any other mode
		/// reads 1672. Indexes outside 0 to 5 give "".
		/// </summary>
		public static string SelectLabel(int mode, int index) { switch (index) { case 0: return StringTable.ReadPackedString(1586); case 1: return StringTable.ReadPackedString(1603); case 2: return StringTable.ReadPackedString(1630); case 3: return StringTable.ReadPackedString(1661); case 4: return mode == 3 ? StringTable.ReadPackedString(1691) : StringTable.ReadPackedString(1672); case 5: return StringTable.ReadPackedString(1710); default: return ""; } }
		/// <summary>
		/// Only a boxed DateTime survives the cast. A string holding a date is not parsed, so the
		/// cast fails and MinValue is returned.
		/// </summary>
		public static DateTime ToDateTimeOrMinValue(object value){ if (value == null || string.IsNullOrEmpty(Convert.ToString(value))) return DateTime.MinValue; try { return (DateTime)value; } catch { return DateTime.MinValue; } }
		public static string FormatPersianDate(DateTime date){ if (date == DateTime.MinValue) return ""; try { return ToPersianText(date, StringTable.ReadPackedString(829)); } catch { return ""; } }
		/// <summary>
		/// The Persian-calendar text is read back with Convert.ToDateTime, and any failure in
		/// either step gives MinValue.
		/// </summary>
		public static DateTime NormalizeToPersianDate(DateTime date){ try { return Convert.ToDateTime(ToPersianText(date, StringTable.ReadPackedString(829))); } catch { return DateTime.MinValue; } }
		/// <summary>
		/// Writes the date in the Persian calendar: yyyy, mm and dd in the format take its year, month
		/// and day.
		/// </summary>
		public static string ToPersianText(DateTime date, string format){ System.Globalization.PersianCalendar calendar = new System.Globalization.PersianCalendar(); return format.Replace("yyyy", calendar.GetYear(date).ToString("0000")).Replace("mm", calendar.GetMonth(date).ToString("00")).Replace("dd", calendar.GetDayOfMonth(date).ToString("00")); }
		public static string FormatDate(DateTime date){ if (date == DateTime.MinValue) return ""; try { return date.ToString(StringTable.ReadPackedString(1735)); } catch { return ""; } }
		public static string FormatAsEmpty(DateTime date){ return "";}
		/// <summary>
		/// The position follows the order Enum.GetValues returns. A value not in that list,
		/// including one of another enum type, gives -1.
		/// </summary>
		public static int IndexOfEnumValue(Enum value, Type enumType){ List<Enum> values = (from object item in Enum.GetValues(enumType) select item).OfType<Enum>().ToList<Enum>(); return values.IndexOf(value);}
		/// <summary>
		/// The builder is sized for two characters per byte, and each byte is written with the
		/// table format string.
		/// </summary>
		public static string ToHexString(byte[] bytes){ StringBuilder builder = new StringBuilder(bytes.Length * 2); foreach (byte b in bytes) builder.AppendFormat(StringTable.ReadPackedString(1746), b); return builder.ToString();}
		/// <summary>
		/// A different separator follows value1, and the other one follows each of value2 to
		/// value11, so the result ends with a separator.
		/// </summary>
		public static string JoinWithSeparators(string value1, string value2, string value3, string value4, string value5, string value6, string value7, string value8, string value9, string value10, string value11){ return value1 + StringTable.ReadPackedString(1407) + value2 + StringTable.ReadPackedString(1414) + value3 + StringTable.ReadPackedString(1414) + value4 + StringTable.ReadPackedString(1414) + value5 + StringTable.ReadPackedString(1414) + value6 + StringTable.ReadPackedString(1414) + value7 + StringTable.ReadPackedString(1414) + value8 + StringTable.ReadPackedString(1414) + value9 + StringTable.ReadPackedString(1414) + value10 + StringTable.ReadPackedString(1414) + value11 + StringTable.ReadPackedString(1414);}
		public static Bitmap LoadBitmap(string path){ return new Bitmap(path);}
		/// <summary>
		/// Only non-public instance methods named with the table prefix plus handlerName are found,
		/// and args is passed as the single argument. A missing method throws ArgumentException
		/// naming the full method name.
		/// </summary>
		public static void InvokeHandler(object target, string handlerName, EventArgs args){ string methodName = StringTable.ReadPackedString(1759) + handlerName; System.Reflection.MethodInfo method = target.GetType().GetMethod(methodName, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance); if (method == null) throw new ArgumentException(StringTable.ReadPackedString(1764) + methodName); method.Invoke(target, new object[] { args }); } 
		/// <summary>
		/// The prefix is matched anywhere in a line, not just at its start. The first line that
		/// contains it returns everything after the prefix, and an unmatched key returns "".
		/// </summary>
		public static string ReadConfigValue(string key){ using (StreamReader reader = new StreamReader(StringTable.ReadPackedString(1456))) { string line; string prefix = key + StringTable.ReadPackedString(1829); while ((line = reader.ReadLine()) != null) { int position = line.IndexOf(prefix); if (position != -1) return line.Substring(position + prefix.Length); } } return "";}
		/// <summary>
		/// Each IPv4 entry overwrites the previous one, so the last one in AddressList wins. With
		/// no IPv4 address, the table default is returned.
		/// </summary>
		public static string GetLocalIPv4Address(){ string address = StringTable.ReadPackedString(1834); IPHostEntry host = Dns.GetHostEntry(Dns.GetHostName()); foreach (IPAddress ip in host.AddressList) { if (ip.AddressFamily == System.Net.Sockets.AddressFamily.InterNetwork) address = ip.ToString(); } return address;}
		/// <summary>
		/// Carries state between ToDataTable and its ForEach callback.
		/// </summary>
		private sealed class DataTableBuilder<T>
		{
			public PropertyDescriptorCollection Properties;
			public DataTable Table;
			public object[] RowValues;
			public DataTableBuilder() {}
			/// <summary>
			/// RowValues is one array, refilled for each item before Rows.Add.
			/// </summary>
			public void AddRow(T item){ for (int index = 0; index < RowValues.Length; index++) RowValues[index] = Properties[index].GetValue(item); Table.Rows.Add(RowValues); }
		}
    }
}
