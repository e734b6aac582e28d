using System;

namespace PrisaRo
{
    /// <summary>
    /// Enum Description attribute.
    /// </summary>
    [AttributeUsage(AttributeTargets.Enum | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class EnumDescriptionAttribute : Attribute
    {
        /// <summary>
        /// Description text.
        /// </summary>
        private string description;

        /// <summary>
        /// Initializes a new instance of the class.
        /// </summary>
        /// <param name="description">Description ot the Enum.</param>
        public EnumDescriptionAttribute(string description)
        {
            // The text is kept exactly as given, including null.
            this.description = description;
        }

        /// <summary>
        /// Gets description value of the Enum.
        /// </summary>
        public string Description
        {
            get
            {
                return description;
            }
        }
    }
}
