/*
 * Clicks Form1's buttons in code and checks the labels, button texts and message texts that
 * follow, with the stub reader's file in a temporary file. xUnit builds a new instance for each
 * test, so the constructor writes a fresh FDX tag and shows a new form, and Dispose closes the
 * form and deletes the file. MessageAfterClick catches the message box with a UI timer that must
 * tick before the click returns. PutTag can rewrite the tag between clicks because the stub
 * rereads the file at every call.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace AIR300exampleAdvanced_CS.Tests
{
    // The program's jobs, run through its Form1 as a user would, with the stand-in reader file
    // in a temporary folder.
    public class Form1Tests : IDisposable
    {
        /// <summary>
        /// The uid that PutTag writes, with its bytes in reverse order.
        /// </summary>
        private const string UidReversed = "08-07-06-05-04-03-02-01";
        private readonly string readerFile = Path.GetTempFileName();
        /// <summary>
        /// Built before the constructor sets AGRIDENT_READER, which does no harm because the stub
        /// looks the variable up at each call.
        /// </summary>
        private readonly Form1 form = new Form1();

        public Form1Tests()
        {
            Environment.SetEnvironmentVariable("AGRIDENT_READER", readerFile);
            PutTag("type=FDX", "block7=41-42-43-44");
            // Shown so that its buttons are visible, since PerformClick does nothing on a button
            // that cannot be selected.
            form.Show();
        }

        public void Dispose()
        {
            form.Close();
            File.Delete(readerFile);
        }

        private void PutTag(params string[] lines)
        {
            // Overwrites the whole file, so blocks written earlier are lost. Called with no lines,
            // it leaves no type line, which the stub takes as no tag in the field.
            File.WriteAllLines(readerFile, new[] { "tagnumber=982 000123456789", "uid=01-02-03-04-05-06-07-08" }.Concat(lines));
        }

        private Control Control(string name)
        {
            return form.Controls.Find(name, true)[0];
        }

        // Clicks the button and returns the text of the message box it shows, which a timer closes.
        private string MessageAfterClick(string button)
        {
            string text = null;
            // A Windows Forms timer ticks on the UI thread only while messages are pumped, so it
            // reaches the box only while the click is still running. If no box opens, text stays
            // null.
            Timer timer = new Timer { Interval = 50 };
            timer.Tick += delegate
            {
                Form box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form);
                if (box == null) return;
                timer.Stop();
                text = (string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box);
                box.Close();
            };
            timer.Start();
            ((Button)Control(button)).PerformClick();
            timer.Dispose();
            return text;
        }

        [Fact]
        public void StartReadShowsTagNumberAndStops()
        {
            Button button = (Button)Control("ButtonReader");
            button.PerformClick();
            Assert.Equal("STOP read", button.Text);
            DateTime until = DateTime.Now.AddSeconds(5);
            // The stub raises the tag event from its own thread every 300 ms, so the label fills
            // only after a pass. The 5-second limit stops the wait from hanging.
            while (Control("LabelTagnumber").Text == "" && DateTime.Now < until)
                Application.DoEvents();
            Assert.Equal("982 000123456789", Control("LabelTagnumber").Text);
            Assert.Equal("START read", button.Text);
            Assert.True(Control("PanelAdvanced").Enabled);
        }

        [Fact]
        public void ReadUidShowsTheBytesReversed()
        {
            Assert.Equal(UidReversed, MessageAfterClick("ButtonReadUID"));
        }

        [Fact]
        public void ReadBlockShowsHexAndText()
        {
            Assert.Equal("41-42-43-44 / ABCD", MessageAfterClick("ButtonReadBlock"));
            // Typed text is no block number: the list keeps block 7.
            Control("ComboBoxBlockNumber").Text = "x";
            Assert.Equal("41-42-43-44 / ABCD", MessageAfterClick("ButtonReadBlock"));
        }

        [Fact]
        public void WrittenBlockReadsBack()
        {
            ((ComboBox)Control("ComboBoxBlockNumber")).SelectedItem = "9";
            Control("TextBoxWriteData").Text = "WXYZ";
            Assert.Equal("ok", MessageAfterClick("ButtonWrite"));
            Assert.Equal("57-58-59-5A / WXYZ", MessageAfterClick("ButtonReadBlock"));
        }

        [Fact]
        public void UidReadNeedsTheCheckedKindOfTag()
        {
            PutTag("type=HDX");
            Assert.StartsWith("reading UID failed (", MessageAfterClick("ButtonReadUID"));
            ((RadioButton)Control("RadioButtonHDX")).Checked = true;
            Assert.Equal(UidReversed, MessageAfterClick("ButtonReadUID"));
        }

        [Fact]
        public void MistakesShowTheirError()
        {
            ((ComboBox)Control("ComboBoxBlockNumber")).SelectedItem = "5";
            Assert.StartsWith("reading block 5 failed (", MessageAfterClick("ButtonReadBlock"));
            PutTag();
            Assert.StartsWith("reading UID failed (", MessageAfterClick("ButtonReadUID"));
            Assert.Equal("failed to read UID", MessageAfterClick("ButtonWrite"));
        }

        [Fact]
        public void RegistryEntriesAreFoundOnceCreated()
        {
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(@"Software\Agrident\AIR300", false);
            Assert.Equal("registry entries for AIR300 not found", MessageAfterClick("ButtonRegistryCheck"));
            Assert.Equal("registry entries for AIR300 created successfully", MessageAfterClick("ButtonRegistryCreate"));
            Assert.Equal("registry entries for AIR300 already exist", MessageAfterClick("ButtonRegistryCheck"));
        }
    }
}
