/*
 * A hardware-bound activation dialog. At construction it builds a machine string from the
 * processor ID and the volume serial of a drive, hashes it with ConvertTo10 and shows the result
 * as the serial. OK accepts only an entered number equal to that serial hashed again, and stores
 * it in the registry under "Code". CheckCode later repeats the same double hash and compares it
 * with the stored value, so both paths must keep using the same ConvertTo10.
 */
using System;
using System.Windows.Forms;
using System.Management;
using System.IO;
using System.ComponentModel;
using Microsoft.Win32;
using Utility;
using Holders;
using App;

namespace IxmeVan
{
    public class FrmActivate : Form
    {
        private IContainer components;
        private DataGridViewTextBoxColumn NOCol;
        private DataGridViewTextBoxColumn NAMECol;
        private DataGridViewTextBoxColumn LASTNAMECol;
        private DataGridViewTextBoxColumn MOWJODICol;
        private TextBox m_TxtSerial;
        private TextBox m_TxtSerialAct;
        private Label label5;
        private Button m_CmdOk;
        private Button m_CmdCancel;
        private Label label6;

        public FrmActivate()
        {
            InitializeComponent();

            // The serial box holds the hash once applied; both checks below hash this text a
            // second time.
            m_TxtSerial.Text = ConvertTo10(GetHardDiskVol(StaticResources.DEFAULT_DRIVE));
        }

        /// <summary>
        /// Returns true only when a nonzero "Code" stored in the registry equals the parsed second
        /// hash of the displayed serial. An empty serial or a missing or zero stored code gives
        /// false.
        /// </summary>
        public bool CheckCode()
        {
            // Check Setup
            ModifyRegistry oMyReg = Shared.GetRegistry();
            string sCode = (string)oMyReg.GetValue("Code");
            int i_Code = ConversionHelper.ParseInt32(sCode, 0);
            if (string.IsNullOrEmpty(m_TxtSerial.Text) || i_Code == 0)
            {
                return false;
            }
            string sCodeTmp = ConvertTo10(m_TxtSerial.Text.Trim());
            int i_CodeTmp = ConversionHelper.ParseInt32(sCodeTmp, 0);
            if (i_CodeTmp == 0 || !(i_CodeTmp == i_Code))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// The entered activation text is parsed as an integer as typed and is not hashed. It must
        /// equal the second hash of the serial; a zero result is rejected. Only then is the value
        /// written to the registry and the dialog closed with OK.
        /// </summary>
        private void m_CmdOk_Click(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(m_TxtSerial.Text) || string.IsNullOrEmpty(m_TxtSerialAct.Text))
            {
                MessageBox.Show(StaticResources.ACTIVATION_CODE_IS_INVALID);
                return;
            }
            string sCode = ConvertTo10(m_TxtSerial.Text.Trim());
            int i_Code = ConversionHelper.ParseInt32(sCode, 0);
            int i_TmpCode = ConversionHelper.ParseInt32(m_TxtSerialAct.Text.Trim(), 0);
            if (i_Code == 0 || !(i_Code == i_TmpCode))
            {
                MessageBox.Show(StaticResources.ACTIVATION_CODE_IS_INVALID);
                return;
            }
            ModifyRegistry oMyReg = Shared.GetRegistry();
            oMyReg.SetValue(StaticResources.MAIN_KEY, "Code", i_Code.ToString(), RegistryValueKind.String);
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void m_CmdCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// Concatenates processor ID characters 13 onward, then 1 to 4, then the volume serial,
        /// then 4 to 7. The processor ID therefore needs at least 13 characters, or Substring
        /// throws.
        /// </summary>
        private string GetHardDiskVol(string sDrive)
        {
            // An empty drive name falls back to the first drive reporting IsReady. If none is
            // ready, it stays empty.
            if (sDrive == string.Empty)
            {
                DriveInfo[] oDrives = DriveInfo.GetDrives();
                foreach (DriveInfo sDriveTmp in oDrives)
                {
                    if (sDriveTmp.IsReady)
                    {
                        sDrive = sDriveTmp.Name;
                        break;
                    }
                }
            }
            if (sDrive.Equals(StaticResources.LOCAL_DISK_C))
            {
                // Drops the last two characters of that one drive name before it is used in the
                // WMI path.
                sDrive = sDrive.Substring(0, sDrive.Length - 2);
            }
            string sVolume = GetHardDiskNum(sDrive);
            string sCpu = GetCPUSerial();
            return sCpu.Substring(13) + sCpu.Substring(1, 4) + sVolume + sCpu.Substring(4, 4);
        }

        private string GetHardDiskNum(string sDrive)
        {
            // The WMI object path is the drive name wrapped in a fixed prefix and suffix. Get
            // loads the instance before its property is read.
            ManagementObject oDisk = new ManagementObject(StaticResources.LOGICAL_DISK_PATH_START + sDrive + StaticResources.LOGICAL_DISK_PATH_END);
            oDisk.Get();
            string sResult = oDisk.GetPropertyValue(StaticResources.VOLUME_SERIAL_NUMBER).ToString();
            oDisk.Dispose();
            return sResult;
        }

        private string GetCPUSerial()
        {
            string strResult = "";
            ManagementClass driveClass = new ManagementClass(StaticResources.WIN32_PROCESSOR);
            ManagementObjectCollection driveObjs = driveClass.GetInstances();
            foreach (ManagementObject driveObj in driveObjs)
            {
                // Only the first processor instance is read; the loop breaks after it.
                if (strResult == "")
                {
                    strResult = driveObj.Properties[StaticResources.PROCESSOR_ID].Value.ToString();
                    break;
                }
            }
            return strResult;
        }

        /// <summary>
        /// Starts from 37 and, for each character, adds its code times twice the running value
        /// raised to the 13th power, converted to long. Any exception is shown in a message box and
        /// yields an empty string.
        /// </summary>
        private string ConvertTo10(string sIn)
        {
            try
            {
                if (String.IsNullOrEmpty(sIn)) return "";
                long lResult = 37;
                for (int i = 0; i < sIn.Length;i++ )
                {
                    lResult += (long)sIn[i] * Convert.ToInt64(Math.Pow(lResult, 13.0) * 2.0);
                }
                string sResult = lResult.ToString();
                // Replaces a leading minus sign with one fixed prefix; non-negative results get
                // the other prefix instead.
                if (sResult[0] == '-')
                {
                    sResult = StaticResources.POSITIVE_NUMBER + sResult.Substring(1);
                }
                else
                {
                    sResult = StaticResources.NEGETIVE_NUMBER + sResult;
                }
                return sResult;
            }
            catch (Exception ex)
            {
                MessageBox.Show(StaticResources.ERROR_HAPPEND + ex.Message);
                return "";
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.NOCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.NAMECol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.LASTNAMECol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.MOWJODICol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.m_TxtSerial = new System.Windows.Forms.TextBox();
            this.m_TxtSerialAct = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.m_CmdOk = new System.Windows.Forms.Button();
            this.m_CmdCancel = new System.Windows.Forms.Button();
            this.label6 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // NOCol
            // 
            this.NOCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.NOCol.HeaderText = "شماره ردیف";
            this.NOCol.Name = "NOCol";
            this.NOCol.ReadOnly = true;
            this.NOCol.Visible = false;
            // 
            // NAMECol
            // 
            this.NAMECol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.NAMECol.HeaderText = "نام مشتری";
            this.NAMECol.Name = "NAMECol";
            this.NAMECol.ReadOnly = true;
            // 
            // LASTNAMECol
            // 
            this.LASTNAMECol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.LASTNAMECol.HeaderText = "نام خانوادگی";
            this.LASTNAMECol.Name = "LASTNAMECol";
            this.LASTNAMECol.ReadOnly = true;
            // 
            // MOWJODICol
            // 
            this.MOWJODICol.HeaderText = "موجودی فیلم";
            this.MOWJODICol.Name = "MOWJODICol";
            this.MOWJODICol.ReadOnly = true;
            this.MOWJODICol.Width = 63;
            // 
            // m_TxtSerial
            // 
            this.m_TxtSerial.Font = new System.Drawing.Font("Tahoma", 18F, System.Drawing.FontStyle.Bold);
            this.m_TxtSerial.ForeColor = System.Drawing.Color.Black;
            this.m_TxtSerial.Location = new System.Drawing.Point(57, 55);
            this.m_TxtSerial.Multiline = true;
            this.m_TxtSerial.Name = "m_TxtSerial";
            this.m_TxtSerial.Size = new System.Drawing.Size(390, 62);
            this.m_TxtSerial.TabIndex = 298;
            this.m_TxtSerial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // m_TxtSerialAct
            // 
            this.m_TxtSerialAct.Font = new System.Drawing.Font("Tahoma", 18F, System.Drawing.FontStyle.Bold);
            this.m_TxtSerialAct.ForeColor = System.Drawing.Color.Black;
            this.m_TxtSerialAct.Location = new System.Drawing.Point(57, 170);
            this.m_TxtSerialAct.Multiline = true;
            this.m_TxtSerialAct.Name = "m_TxtSerialAct";
            this.m_TxtSerialAct.Size = new System.Drawing.Size(390, 62);
            this.m_TxtSerialAct.TabIndex = 300;
            this.m_TxtSerialAct.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("Tahoma", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label5.ForeColor = System.Drawing.Color.Black;
            this.label5.Location = new System.Drawing.Point(117, 127);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(330, 35);
            this.label5.TabIndex = 299;
            this.label5.Text = "لطفا کد فعالسازی زیر را وارد نمائید:";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // m_CmdOk
            // 
            this.m_CmdOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.m_CmdOk.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold);
            this.m_CmdOk.Location = new System.Drawing.Point(104, 249);
            this.m_CmdOk.Name = "m_CmdOk";
            this.m_CmdOk.Size = new System.Drawing.Size(80, 39);
            this.m_CmdOk.TabIndex = 323;
            this.m_CmdOk.Text = "ادامه";
            this.m_CmdOk.Click += new System.EventHandler(this.m_CmdOk_Click);
            // 
            // m_CmdCancel
            // 
            this.m_CmdCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.m_CmdCancel.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold);
            this.m_CmdCancel.Location = new System.Drawing.Point(12, 249);
            this.m_CmdCancel.Name = "m_CmdCancel";
            this.m_CmdCancel.Size = new System.Drawing.Size(80, 39);
            this.m_CmdCancel.TabIndex = 324;
            this.m_CmdCancel.Text = "انصراف";
            this.m_CmdCancel.Click += new System.EventHandler(this.m_CmdCancel_Click);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Font = new System.Drawing.Font("Tahoma", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(178)));
            this.label6.ForeColor = System.Drawing.Color.Black;
            this.label6.Location = new System.Drawing.Point(402, 13);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(44, 35);
            this.label6.TabIndex = 325;
            this.label6.Text = "هو";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // FrmActivate
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(164)))), ((int)(((byte)(200)))), ((int)(((byte)(247)))));
            this.ClientSize = new System.Drawing.Size(482, 300);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.m_CmdCancel);
            this.Controls.Add(this.m_CmdOk);
            this.Controls.Add(this.m_TxtSerialAct);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.m_TxtSerial);
            this.DoubleBuffered = true;
            this.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "FrmActivate";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "فعالسازی";
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
    }
}
