using Microsoft.Win32;

namespace Utility
{
    /// <summary>Reads and writes values under one key of the current user's registry.</summary>
    public class ModifyRegistry
    {
        private readonly string subKey;

        public ModifyRegistry(string subKey)
        {
            this.subKey = subKey;
        }

        /// <summary>The value, or null when the key or the value is not there.</summary>
        public object GetValue(string name)
        {
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(subKey))
                return key == null ? null : key.GetValue(name);
        }

        public void SetValue(string keyName, string name, object value, RegistryValueKind kind)
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(keyName))
                key.SetValue(name, value, kind);
        }
    }

    public static class Shared
    {
        /// <summary>The program's own registry key (StaticResources.MAIN_KEY).</summary>
        public static ModifyRegistry GetRegistry()
        {
            return new ModifyRegistry(StaticResources.MAIN_KEY);
        }
    }
}
