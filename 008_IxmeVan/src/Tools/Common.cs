using System.Windows.Forms;
using IxmeVan.OrderReference;

namespace Tools
{
    /// <summary>
    /// The order client's link to the web service and its timed messages.
    /// </summary>
    public static class Common
    {
        private static HeaderService headerService;

        /// <summary>1 while the link made by ConnectToServer is kept, 0 once a message or logout drops it.</summary>
        public static int RservicProperty;

        /// <summary>
        /// Makes the web-service proxy; its address is the setting
        /// IxmeVan_OrderReference_HeaderService. False when there is no address to call.
        /// </summary>
        public static bool ConnectToServer(string serverName)
        {
            headerService = new HeaderService();
            RservicProperty = string.IsNullOrEmpty(headerService.Url) ? 0 : 1;
            return RservicProperty == 1;
        }

        public static HeaderService GetHeaderService()
        {
            return headerService;
        }

        /// <summary>Shows the message, which closes itself after the given milliseconds.</summary>
        public static DialogResult ShowTimedMessage(string message, string caption, uint milliseconds)
        {
            using (Form form = new Form())
            using (Timer timer = new Timer())
            {
                form.Text = caption;
                form.StartPosition = FormStartPosition.CenterScreen;
                form.RightToLeft = RightToLeft.Yes;
                form.Controls.Add(new Label { Text = message, Dock = DockStyle.Fill });
                timer.Interval = (int)milliseconds;
                timer.Tick += (sender, e) => form.Close();
                timer.Start();
                return form.ShowDialog();
            }
        }

        public static DialogResult ShowTimedMessage(string message, uint milliseconds)
        {
            return ShowTimedMessage(message, "", milliseconds);
        }

        public static string GetPaymentName(int payment)
        {
            return ((IxmeVan.PaymentType)payment).ToString();
        }
    }
}
