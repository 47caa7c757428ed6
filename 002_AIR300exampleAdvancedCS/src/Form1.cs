using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace AIR300exampleAdvanced_CS
{
    public partial class Form1 : System.Windows.Forms.Form
    {

        #region Initialize Form
        private Agrident.RFIDReader myReader = new Agrident.RFIDReader(Agrident.RFIDReader.ReaderModelId.RI_RFH_A432_V101_, Agrident.RFIDReader.ConnectionTypes.Wedge);

        private bool bModeReadTagnumbers;

        public Form1()
        {
            //This call is required by the Windows Form Designer.
            InitializeComponent();
        }

        private void Form1_Load(System.Object sender, System.EventArgs e)
        {
            myReader.TagdataReceived += myReader_TagdataReceived;

            // Only blocks 5 to 13 are offered; index 2 selects block 7 by default.
            for (int i = 5; i <= 13; i++)
            {
                ComboBoxBlockNumber.Items.Add(i.ToString());
            }
            ComboBoxBlockNumber.SelectedIndex = 2;

            ButtonReader.Focus();
        }
        #endregion


        private bool StartRfidReader()
        {
            myReader.PortOpen = true;
            return myReader.PortOpen;
        }

        private void StopRfidReader()
        {
            myReader.PortOpen = false;
        }

        private void myReader_TagdataReceived(Agrident.RFIDReader.TAGINFOPTYPE tagInfo)
        {
            // TagdataReceived may be raised off the UI thread, so the handler is queued onto the
            // form's thread with BeginInvoke instead of touching controls here.
            this.BeginInvoke(new Agrident.RFIDReader.TagdataReceivedEventHandler(myTagdataReceivedHandler), new object[] { tagInfo });
        }

        private void myTagdataReceivedHandler(Agrident.RFIDReader.TAGINFOPTYPE tagdata)
        {
            // A queued callback can arrive after the port was closed or a manual read started;
            // both checks drop such stale tag data.
            if (!myReader.PortOpen)
                return;

            if (!bModeReadTagnumbers)
                return;

            // Reading stops after the first tag number, so each START press yields one tag;
            // UpdateGUI then sees the closed port and restores the button.
            StopRfidReader();

            LabelTagnumber.Text = tagdata.TagNumberString;
            myReader.PlaySound(1);

            UpdateGUI();
        }

        private void ButtonReader_Click(System.Object sender, System.EventArgs e)
        {
            // Toggles reading; UpdateGUI derives all button, panel and mode state from the
            // resulting PortOpen value.
            myReader.PortOpen = !myReader.PortOpen;

            UpdateGUI();
        }

        private void UpdateGUI()
        {
            bool bReading = myReader.PortOpen;
            // The tag label is cleared only when reading begins, so the last tag number stays
            // visible after reading stops.
            if (bReading)
            {
                LabelTagnumber.Text = "";
            }

            ButtonReader.Text = bReading ? "STOP read" : "START read";
            ButtonReader.BackColor = bReading ? System.Drawing.Color.Red : System.Drawing.SystemColors.Control;

            // While tag numbers are being read the advanced and registry panels stay disabled, so
            // block commands never run on an open port in that mode.
            PanelAdvanced.Enabled = !bReading;
            PanelRegistry.Enabled = !bReading;

            // The mode flag follows the port state; the advanced handlers clear it first so their
            // own port opening does not let tag callbacks through.
            bModeReadTagnumbers = bReading;
        }

        private void EnableAllPanels(bool enable)
        {
            PanelAdvanced.Enabled = enable;
            PanelRead.Enabled = enable;
            PanelRegistry.Enabled = enable;
        }

        #region Advanced tags functions
        private void ButtonReadUID_Click(System.Object sender, System.EventArgs e)
        {
            // The block calls below run on the UI thread, so disabling the panels prevents
            // re-entry until the call returns.
            EnableAllPanels(false);
            bModeReadTagnumbers = false;

            ReadUID();

            EnableAllPanels(true);
        }

        private void ReadUID()
        {
            // The new method 'AdvReadUID' only allows Blocking Mode. In other words,
            // the methode blocks until a tag comes in range or a timout occurs.
            // To be able to read UID asynchronously we first need to switch from Blocking-
            // to Nonblocking Mode by assigning a value to the PortOpen-Argument.
            if (!StartRfidReader()) return;

            byte[] uid = myReader.Adv_read_uid(GetCMD());

            StopRfidReader();

            // An empty array is the failure signal; the reason is then taken from LastError.
            if (uid.Length > 0)
            {
                // The UID bytes are reversed before display, so the message shows them in the
                // opposite order to the returned array, e.g. bytes 01-02-03 show as 03-02-01.
                System.Array.Reverse(uid);
                System.Windows.Forms.MessageBox.Show(System.BitConverter.ToString(uid), "UID",
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Asterisk,
                        System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
            else
            {
                System.Windows.Forms.MessageBox.Show(string.Format("reading UID failed ({0})", myReader.LastError()), "UID",
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Hand,
                        System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
        }


        private void ButtonReadBlock_Click(System.Object sender, System.EventArgs e)
        {
            EnableAllPanels(false);
            bModeReadTagnumbers = false;

            ReadBlock();

            EnableAllPanels(true);
        }

        private void ReadBlock()
        {
            // see remarks to function "ReadUID" above
            if (!StartRfidReader()) return;

            byte[] data = ReadSingleBlock();

            // The port is closed before the message box, so the reader is not left open while the
            // dialog waits.
            StopRfidReader();

            if (data.Length > 0)
            {
                string strData = System.BitConverter.ToString(data);
                // The same bytes are shown both as hex pairs and as text in the system default
                // code page.
                string strChars = System.Text.Encoding.Default.GetString(data, 0, data.Length);

                System.Windows.Forms.MessageBox.Show(strData + " / " + strChars, string.Format("Block {0} data", GetBlocknumber()),
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Asterisk,
                        System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
            else
            {
                System.Windows.Forms.MessageBox.Show(string.Format("reading block {0} failed ({1})", GetBlocknumber(), myReader.LastError()), "read block",
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Hand,
                        System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
        }


        private byte[] ReadSingleBlock()
        {
            // Reading a datablock implicites reading the UID (which is also a block at block-number 80).
            // So we can call readBlock to read both, the UID (as we ignore the block number) and the data block we're interested in.
            // But a datablock can only be read if it was locked (or online-locked).
            // Anyway, an additional call to readUID method returns the correct UID (we are not interested in the data so far). 

            byte[] uid = myReader.Adv_read_uid(GetCMD());
            // Without a UID the block read is skipped and the empty array is returned, which the
            // caller reports as failure.
            if (uid.Length < 1) return uid;

            // An attempt to read a blocknumber that was not locked will return an empty array !
            // Although this is no real error. We'll see in the UI that the data was  empty ... 
            return myReader.Adv_read_data(GetCMD(), GetBlocknumber(), 1, uid);
        }


        private void ButtonWrite_Click(System.Object sender, System.EventArgs e)
        {
            EnableAllPanels(false);
            bModeReadTagnumbers = false;

            WriteBlock();

            EnableAllPanels(true);
        }

        private void WriteBlock()
        {
            // see remarks to function "ReadUID" above
            if (!StartRfidReader())
                return;

            string sErrorText = WriteSingleBlock();

            StopRfidReader();

            // An empty string means success; any other text is the error to show.
            if (sErrorText.Length < 1)
            {
                System.Windows.Forms.MessageBox.Show("ok", string.Format("write block {0}", GetBlocknumber()),
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Asterisk,
                        System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
            else
            {
                System.Windows.Forms.MessageBox.Show(sErrorText, string.Format("write block {0}", GetBlocknumber()),
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Hand,
                        System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
        }


        private string WriteSingleBlock()
        {
            byte[] uid = myReader.Adv_read_uid(GetCMD());
            if (uid.Length < 1)
                return "failed to read UID";

            // Any nonzero return code counts as a failed write; the code itself is not shown to
            // the user.
            int nErrorCode = myReader.Adv_write_block(GetCMD(), GetBlocknumber(), uid, GetUserData());

            if (nErrorCode != 0)
            {
                return "failed to write block";
            }

            return "";
        }


        private byte GetCMD()
        {
            // 208 is used for FDX and 209 for HDX; the HDX radio button is never read directly,
            // only as "FDX not checked".
            return RadioButtonFDX.Checked ? (byte)208 : (byte)209;
        }

        private byte GetBlocknumber()
        {
            // Parses the combo text; the DropDownList holds only the block numbers 5 to 13 that
            // Form1_Load fills in, so no typed text reaches the parse.
            return byte.Parse(ComboBoxBlockNumber.Text);
        }

        private byte[] GetUserData()
        {
            // The text box allows at most 4 characters, and padding to 4 with spaces makes the
            // block data 4 characters long; e.g. "AB" becomes "AB  ".
            string str = TextBoxWriteData.Text.PadRight(4);

            // With a single-byte default code page this yields 4 bytes; a multi-byte code page can
            // yield more.
            return System.Text.Encoding.Default.GetBytes(str);
        }
        #endregion


        #region Registry settings
        private void ButtonRegistryCheck_Click(System.Object sender, System.EventArgs e)
        {
            // Registry entries for AIR300-tags are different from AIR200-types
            int result = myReader.REG_check_registry_entries_AIR300();

            // Only a result of 0 counts as the entries being present; every other value is
            // reported as not found.
            if (result == 0)
            {
                System.Windows.Forms.MessageBox.Show("registry entries for AIR300 already exist", "",
                    System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Asterisk,
                    System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
            else
            {
                System.Windows.Forms.MessageBox.Show("registry entries for AIR300 not found", "",
                    System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Hand,
                    System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
        }


        private void ButtonRegistryCreate_Click(System.Object sender, System.EventArgs e)
        {
            // Registry entries for AIR300-tags are different from AIR200-types
            bool bDone = myReader.REG_create_registry_entries_AIR300();
            if (bDone)
            {
                System.Windows.Forms.MessageBox.Show("registry entries for AIR300 created successfully", "",
                    System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Asterisk,
                    System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
            else
            {
                System.Windows.Forms.MessageBox.Show("failed to create registry entries for AIR300", "",
                    System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Hand,
                    System.Windows.Forms.MessageBoxDefaultButton.Button1);
            }
        }
        #endregion
    }
}
