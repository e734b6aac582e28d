namespace Utility
{
    /// <summary>The activation form's fixed texts: registry key, WMI names and messages.</summary>
    public static class StaticResources
    {
        public const string MAIN_KEY = "SOFTWARE\\IxmeVan";
        public const string DEFAULT_DRIVE = "C:\\";
        public const string LOCAL_DISK_C = "C:\\";
        public const string LOGICAL_DISK_PATH_START = "Win32_LogicalDisk.DeviceID=\"";
        public const string LOGICAL_DISK_PATH_END = ":\"";
        public const string VOLUME_SERIAL_NUMBER = "VolumeSerialNumber";
        public const string WIN32_PROCESSOR = "Win32_Processor";
        public const string PROCESSOR_ID = "ProcessorId";
        // The sign of the machine number as a leading digit, so that the code stays a number.
        public const string POSITIVE_NUMBER = "1";
        public const string NEGETIVE_NUMBER = "2";
        public const string ACTIVATION_CODE_IS_INVALID = "کد فعالسازی معتبر نیست";
        public const string ERROR_HAPPEND = "خطا: ";
    }
}
