using IxmeVan;

namespace Tools
{
    /// <summary>The activation form whose stored code guards the order client.</summary>
    public static class Settings
    {
        public static FrmActivate CheckToken()
        {
            return new FrmActivate();
        }
    }

    public static class TokenTools
    {
        /// <summary>True only when the activation code kept for this machine is valid.</summary>
        public static bool CheckToken(FrmActivate frm)
        {
            return frm.CheckCode();
        }
    }
}
