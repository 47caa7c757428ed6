namespace AIR300exampleAdvanced_CS
{
	partial class Form1 : global::System.Windows.Forms.Form
	{
		private global::System.ComponentModel.IContainer components;

		internal global::System.Windows.Forms.Label Label1;

		internal global::System.Windows.Forms.Panel PanelRead;

		internal global::System.Windows.Forms.Label LabelTagnumber;

		internal global::System.Windows.Forms.Label Label2;

		internal global::System.Windows.Forms.Label Label4;

		internal global::System.Windows.Forms.Panel PanelAdvanced;

		internal global::System.Windows.Forms.Label Label3;

		internal global::System.Windows.Forms.TextBox TextBoxWriteData;

		internal global::System.Windows.Forms.Button ButtonReadUID;

		internal global::System.Windows.Forms.RadioButton RadioButtonFDX;

		internal global::System.Windows.Forms.ComboBox ComboBoxBlockNumber;

		internal global::System.Windows.Forms.RadioButton RadioButtonHDX;

		internal global::System.Windows.Forms.Button ButtonWrite;

		internal global::System.Windows.Forms.Button ButtonReadBlock;

		internal global::System.Windows.Forms.Panel PanelRegistry;

		internal global::System.Windows.Forms.Label Label5;

		internal global::System.Windows.Forms.Button ButtonRegistryCreate;

		internal global::System.Windows.Forms.Button ButtonRegistryCheck;

		internal global::System.Windows.Forms.Button ButtonReader;

		[global::System.Diagnostics.DebuggerNonUserCode()]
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

		[global::System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			Label1 = new System.Windows.Forms.Label();
			PanelRead = new System.Windows.Forms.Panel();
			LabelTagnumber = new System.Windows.Forms.Label();
			Label2 = new System.Windows.Forms.Label();
			Label4 = new System.Windows.Forms.Label();
			PanelAdvanced = new System.Windows.Forms.Panel();
			Label3 = new System.Windows.Forms.Label();
			TextBoxWriteData = new System.Windows.Forms.TextBox();
			ButtonReadUID = new System.Windows.Forms.Button();
			RadioButtonFDX = new System.Windows.Forms.RadioButton();
			ComboBoxBlockNumber = new System.Windows.Forms.ComboBox();
			RadioButtonHDX = new System.Windows.Forms.RadioButton();
			ButtonWrite = new System.Windows.Forms.Button();
			ButtonReadBlock = new System.Windows.Forms.Button();
			PanelRegistry = new System.Windows.Forms.Panel();
			Label5 = new System.Windows.Forms.Label();
			ButtonRegistryCreate = new System.Windows.Forms.Button();
			ButtonRegistryCheck = new System.Windows.Forms.Button();
			ButtonReader = new System.Windows.Forms.Button();
			PanelRead.SuspendLayout();
			PanelAdvanced.SuspendLayout();
			PanelRegistry.SuspendLayout();
			SuspendLayout();
			//
			//Label1
			//
			Label1.BackColor = System.Drawing.SystemColors.Window;
			Label1.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Bold);
			Label1.Location = new System.Drawing.Point(0, 0);
			Label1.Name = "Label1";
			Label1.Size = new System.Drawing.Size(239, 16);
			Label1.Text = "Read tagnumbers";
			Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			//
			//PanelRead
			//
			PanelRead.Controls.Add(Label1);
			PanelRead.Controls.Add(ButtonReader);
			PanelRead.Controls.Add(LabelTagnumber);
			PanelRead.Location = new System.Drawing.Point(0, 0);
			PanelRead.Name = "PanelRead";
			PanelRead.Size = new System.Drawing.Size(238, 90);
			//
			//LabelTagnumber
			//
			LabelTagnumber.Font = new System.Drawing.Font("Tahoma", 12.0f, System.Drawing.FontStyle.Regular);
			LabelTagnumber.Location = new System.Drawing.Point(2, 63);
			LabelTagnumber.Name = "LabelTagnumber";
			LabelTagnumber.Size = new System.Drawing.Size(237, 21);
			LabelTagnumber.Text = "TagNumber goes here...";
			LabelTagnumber.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			//
			//Label2
			//
			Label2.BackColor = System.Drawing.SystemColors.Window;
			Label2.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Bold);
			Label2.Location = new System.Drawing.Point(0, 0);
			Label2.Name = "Label2";
			Label2.Size = new System.Drawing.Size(240, 17);
			Label2.Text = "Advanced tags functions";
			Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			//
			//Label4
			//
			Label4.Location = new System.Drawing.Point(102, 94);
			Label4.Name = "Label4";
			Label4.Size = new System.Drawing.Size(67, 20);
			Label4.Text = "write data";
			//
			//PanelAdvanced
			//
			PanelAdvanced.Controls.Add(Label2);
			PanelAdvanced.Controls.Add(Label4);
			PanelAdvanced.Controls.Add(Label3);
			PanelAdvanced.Controls.Add(TextBoxWriteData);
			PanelAdvanced.Controls.Add(ButtonReadUID);
			PanelAdvanced.Controls.Add(RadioButtonFDX);
			PanelAdvanced.Controls.Add(ComboBoxBlockNumber);
			PanelAdvanced.Controls.Add(RadioButtonHDX);
			PanelAdvanced.Controls.Add(ButtonWrite);
			PanelAdvanced.Controls.Add(ButtonReadBlock);
			PanelAdvanced.Location = new System.Drawing.Point(0, 92);
			PanelAdvanced.Name = "PanelAdvanced";
			PanelAdvanced.Size = new System.Drawing.Size(238, 132);
			//
			//Label3
			//
			Label3.Location = new System.Drawing.Point(118, 58);
			Label3.Name = "Label3";
			Label3.Size = new System.Drawing.Size(51, 20);
			Label3.Text = "Block #";
			//
			//TextBoxWriteData
			//
			TextBoxWriteData.Location = new System.Drawing.Point(172, 94);
			TextBoxWriteData.MaxLength = 4;
			TextBoxWriteData.Name = "TextBoxWriteData";
			TextBoxWriteData.Size = new System.Drawing.Size(57, 23);
			TextBoxWriteData.TabIndex = 6;
			TextBoxWriteData.Text = "ABCD";
			//
			//ButtonReadUID
			//
			ButtonReadUID.Location = new System.Drawing.Point(12, 23);
			ButtonReadUID.Name = "ButtonReadUID";
			ButtonReadUID.Size = new System.Drawing.Size(82, 30);
			ButtonReadUID.TabIndex = 0;
			ButtonReadUID.Text = "read UID";
			ButtonReadUID.Click += new System.EventHandler(ButtonReadUID_Click);
			//
			//RadioButtonFDX
			//
			RadioButtonFDX.Checked = true;
			RadioButtonFDX.Location = new System.Drawing.Point(118, 30);
			RadioButtonFDX.Name = "RadioButtonFDX";
			RadioButtonFDX.Size = new System.Drawing.Size(46, 16);
			RadioButtonFDX.TabIndex = 1;
			RadioButtonFDX.Text = "FDX";
			//
			//ComboBoxBlockNumber
			//
			ComboBoxBlockNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			ComboBoxBlockNumber.Location = new System.Drawing.Point(172, 58);
			ComboBoxBlockNumber.Name = "ComboBoxBlockNumber";
			ComboBoxBlockNumber.Size = new System.Drawing.Size(57, 23);
			ComboBoxBlockNumber.TabIndex = 4;
			//
			//RadioButtonHDX
			//
			RadioButtonHDX.Location = new System.Drawing.Point(170, 30);
			RadioButtonHDX.Name = "RadioButtonHDX";
			RadioButtonHDX.Size = new System.Drawing.Size(50, 16);
			RadioButtonHDX.TabIndex = 2;
			RadioButtonHDX.Text = "HDX";
			//
			//ButtonWrite
			//
			ButtonWrite.Location = new System.Drawing.Point(12, 94);
			ButtonWrite.Name = "ButtonWrite";
			ButtonWrite.Size = new System.Drawing.Size(82, 30);
			ButtonWrite.TabIndex = 5;
			ButtonWrite.Text = "write block";
			ButtonWrite.Click += new System.EventHandler(ButtonWrite_Click);
			//
			//ButtonReadBlock
			//
			ButtonReadBlock.Location = new System.Drawing.Point(12, 58);
			ButtonReadBlock.Name = "ButtonReadBlock";
			ButtonReadBlock.Size = new System.Drawing.Size(82, 30);
			ButtonReadBlock.TabIndex = 3;
			ButtonReadBlock.Text = "read block";
			ButtonReadBlock.Click += new System.EventHandler(ButtonReadBlock_Click);
			//
			//PanelRegistry
			//
			PanelRegistry.Controls.Add(Label5);
			PanelRegistry.Controls.Add(ButtonRegistryCreate);
			PanelRegistry.Controls.Add(ButtonRegistryCheck);
			PanelRegistry.Location = new System.Drawing.Point(0, 222);
			PanelRegistry.Name = "PanelRegistry";
			PanelRegistry.Size = new System.Drawing.Size(238, 50);
			//
			//Label5
			//
			Label5.BackColor = System.Drawing.SystemColors.Window;
			Label5.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Bold);
			Label5.Location = new System.Drawing.Point(0, 0);
			Label5.Name = "Label5";
			Label5.Size = new System.Drawing.Size(240, 15);
			Label5.Text = "Registry settings";
			Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			//
			//ButtonRegistryCreate
			//
			ButtonRegistryCreate.Location = new System.Drawing.Point(147, 25);
			ButtonRegistryCreate.Name = "ButtonRegistryCreate";
			ButtonRegistryCreate.Size = new System.Drawing.Size(82, 22);
			ButtonRegistryCreate.TabIndex = 1;
			ButtonRegistryCreate.Text = "create";
			ButtonRegistryCreate.Click += new System.EventHandler(ButtonRegistryCreate_Click);
			//
			//ButtonRegistryCheck
			//
			ButtonRegistryCheck.Location = new System.Drawing.Point(9, 25);
			ButtonRegistryCheck.Name = "ButtonRegistryCheck";
			ButtonRegistryCheck.Size = new System.Drawing.Size(82, 22);
			ButtonRegistryCheck.TabIndex = 0;
			ButtonRegistryCheck.Text = "check";
			ButtonRegistryCheck.Click += new System.EventHandler(ButtonRegistryCheck_Click);
			//
			//ButtonReader
			//
			ButtonReader.Location = new System.Drawing.Point(12, 23);
			ButtonReader.Name = "ButtonReader";
			ButtonReader.Size = new System.Drawing.Size(217, 36);
			ButtonReader.TabIndex = 0;
			ButtonReader.Text = "START read";
			ButtonReader.Click += new System.EventHandler(ButtonReader_Click);
			//
			//Form1
			//
			AutoScaleDimensions = new System.Drawing.SizeF(96.0f, 96.0f);
			AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			AutoScroll = true;
			ClientSize = new System.Drawing.Size(238, 295);
			Controls.Add(PanelRegistry);
			Controls.Add(PanelRead);
			Controls.Add(PanelAdvanced);
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "Form1";
			Text = "AIR300exampleCS";
			Load += new System.EventHandler(Form1_Load);
			PanelRead.ResumeLayout(false);
			PanelAdvanced.ResumeLayout(false);
			PanelRegistry.ResumeLayout(false);
			ResumeLayout(false);
		}
	}
}
