using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;

namespace PrisaRo
{
    /// <summary>
    /// Provides common functionality on Enum such as:
    /// - GetDescription
    /// - ToList
    /// </summary>
    public static class EnumUtility
    {
        /// <summary>
        /// Gets the description of the specified enum.
        /// </summary>
        /// <param name="value">The enum to get the description of.</param>
        /// <returns>Description of the enum.</returns>
        public static string GetDescription(Enum value)
        {
            // A null value would fail later at the field lookup, so it is rejected here.
            if (value == null)
            {
                throw new ArgumentNullException(App.StringTable.ReadPackedString(4558));
            }

            string description = value.ToString();
            // ToString gives the member name only for defined single values. An undefined or
            // combined flags value finds no field, and fieldInfo is then null.
            FieldInfo fieldInfo = value.GetType().GetField(description);
            EnumDescriptionAttribute[] attributes = fieldInfo == null ? null :
                (EnumDescriptionAttribute[])fieldInfo.GetCustomAttributes(typeof(EnumDescriptionAttribute), false);

            // Without the attribute, the member name itself is the label.
            if (attributes != null && attributes.Length > 0)
            {
                description = attributes[0].Description;
            }

            return description;
        }

        /// <summary>
        /// Converts enum to list of key value pairs.
        /// <example>
        /// combo.ItemsSource = EnumUtility.ToList(typeof(data));
        /// combo.DisplayMemberPath = "Value";
        /// combo.SelectedValuePath = "Key";
        /// </example>
        /// </summary>
        /// <param name="type">Type of enum.</param>
        /// <returns>List of key value pairs.</returns>
        public static IList ToList(Type type)
        {
            if (type == null)
            {
                throw new ArgumentNullException(App.StringTable.ReadPackedString(4569));
            }

            ArrayList list = new ArrayList();
            // Values come in the order Enum.GetValues returns. A non-enum type throws
            // ArgumentException there.
            Array enumValues = Enum.GetValues(type);

            foreach (Enum value in enumValues)
            {
                // Each entry pairs the value (Key) with its label (Value), which matches the
                // binding paths in the example above.
                list.Add(new KeyValuePair<Enum, string>(value, GetDescription(value)));
            }

            return list;
        }
    }
}
