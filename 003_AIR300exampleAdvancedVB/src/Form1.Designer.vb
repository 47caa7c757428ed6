<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label
        Me.PanelAdvanced = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxWriteData = New System.Windows.Forms.TextBox
        Me.ButtonReadUID = New System.Windows.Forms.Button
        Me.RadioButtonFDX = New System.Windows.Forms.RadioButton
        Me.ComboBoxBlockNumber = New System.Windows.Forms.ComboBox
        Me.RadioButtonHDX = New System.Windows.Forms.RadioButton
        Me.ButtonWrite = New System.Windows.Forms.Button
        Me.ButtonReadBlock = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonReader = New System.Windows.Forms.Button
        Me.PanelRead = New System.Windows.Forms.Panel
        Me.LabelTagnumber = New System.Windows.Forms.Label
        Me.ButtonRegistryCheck = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.ButtonRegistryCreate = New System.Windows.Forms.Button
        Me.PanelRegistry = New System.Windows.Forms.Panel
        Me.PanelAdvanced.SuspendLayout()
        Me.PanelRead.SuspendLayout()
        Me.PanelRegistry.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 17)
        Me.Label2.Text = "Advanced tags functions"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelAdvanced
        '
        Me.PanelAdvanced.Controls.Add(Me.Label2)
        Me.PanelAdvanced.Controls.Add(Me.Label4)
        Me.PanelAdvanced.Controls.Add(Me.Label3)
        Me.PanelAdvanced.Controls.Add(Me.TextBoxWriteData)
        Me.PanelAdvanced.Controls.Add(Me.ButtonReadUID)
        Me.PanelAdvanced.Controls.Add(Me.RadioButtonFDX)
        Me.PanelAdvanced.Controls.Add(Me.ComboBoxBlockNumber)
        Me.PanelAdvanced.Controls.Add(Me.RadioButtonHDX)
        Me.PanelAdvanced.Controls.Add(Me.ButtonWrite)
        Me.PanelAdvanced.Controls.Add(Me.ButtonReadBlock)
        Me.PanelAdvanced.Location = New System.Drawing.Point(0, 92)
        Me.PanelAdvanced.Name = "PanelAdvanced"
        Me.PanelAdvanced.Size = New System.Drawing.Size(238, 132)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(102, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 20)
        Me.Label4.Text = "write data"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(118, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 20)
        Me.Label3.Text = "Block #"
        '
        'TextBoxWriteData
        '
        Me.TextBoxWriteData.Location = New System.Drawing.Point(172, 94)
        Me.TextBoxWriteData.MaxLength = 4
        Me.TextBoxWriteData.Name = "TextBoxWriteData"
        Me.TextBoxWriteData.Size = New System.Drawing.Size(57, 23)
        Me.TextBoxWriteData.TabIndex = 6
        Me.TextBoxWriteData.Text = "ABCD"
        '
        'ButtonReadUID
        '
        Me.ButtonReadUID.Location = New System.Drawing.Point(12, 23)
        Me.ButtonReadUID.Name = "ButtonReadUID"
        Me.ButtonReadUID.Size = New System.Drawing.Size(82, 30)
        Me.ButtonReadUID.TabIndex = 0
        Me.ButtonReadUID.Text = "read UID"
        '
        'RadioButtonFDX
        '
        Me.RadioButtonFDX.Checked = True
        Me.RadioButtonFDX.Location = New System.Drawing.Point(118, 30)
        Me.RadioButtonFDX.Name = "RadioButtonFDX"
        Me.RadioButtonFDX.Size = New System.Drawing.Size(46, 16)
        Me.RadioButtonFDX.TabIndex = 1
        Me.RadioButtonFDX.Text = "FDX"
        '
        'ComboBoxBlockNumber
        '
        Me.ComboBoxBlockNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBlockNumber.Location = New System.Drawing.Point(172, 58)
        Me.ComboBoxBlockNumber.Name = "ComboBoxBlockNumber"
        Me.ComboBoxBlockNumber.Size = New System.Drawing.Size(57, 23)
        Me.ComboBoxBlockNumber.TabIndex = 4
        '
        'RadioButtonHDX
        '
        Me.RadioButtonHDX.Location = New System.Drawing.Point(170, 30)
        Me.RadioButtonHDX.Name = "RadioButtonHDX"
        Me.RadioButtonHDX.Size = New System.Drawing.Size(50, 16)
        Me.RadioButtonHDX.TabIndex = 2
        Me.RadioButtonHDX.Text = "HDX"
        '
        'ButtonWrite
        '
        Me.ButtonWrite.Location = New System.Drawing.Point(12, 94)
        Me.ButtonWrite.Name = "ButtonWrite"
        Me.ButtonWrite.Size = New System.Drawing.Size(82, 30)
        Me.ButtonWrite.TabIndex = 5
        Me.ButtonWrite.Text = "write block"
        '
        'ButtonReadBlock
        '
        Me.ButtonReadBlock.Location = New System.Drawing.Point(12, 58)
        Me.ButtonReadBlock.Name = "ButtonReadBlock"
        Me.ButtonReadBlock.Size = New System.Drawing.Size(82, 30)
        Me.ButtonReadBlock.TabIndex = 3
        Me.ButtonReadBlock.Text = "read block"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(239, 16)
        Me.Label1.Text = "Read tagnumbers"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ButtonReader
        '
        Me.ButtonReader.Location = New System.Drawing.Point(12, 23)
        Me.ButtonReader.Name = "ButtonReader"
        Me.ButtonReader.Size = New System.Drawing.Size(217, 36)
        Me.ButtonReader.TabIndex = 0
        Me.ButtonReader.Text = "START read"
        '
        'PanelRead
        '
        Me.PanelRead.Controls.Add(Me.Label1)
        Me.PanelRead.Controls.Add(Me.ButtonReader)
        Me.PanelRead.Controls.Add(Me.LabelTagnumber)
        Me.PanelRead.Location = New System.Drawing.Point(0, 0)
        Me.PanelRead.Name = "PanelRead"
        Me.PanelRead.Size = New System.Drawing.Size(238, 90)
        '
        'LabelTagnumber
        '
        Me.LabelTagnumber.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.LabelTagnumber.Location = New System.Drawing.Point(2, 63)
        Me.LabelTagnumber.Name = "LabelTagnumber"
        Me.LabelTagnumber.Size = New System.Drawing.Size(237, 21)
        Me.LabelTagnumber.Text = "TagNumber goes here..."
        Me.LabelTagnumber.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ButtonRegistryCheck
        '
        Me.ButtonRegistryCheck.Location = New System.Drawing.Point(9, 25)
        Me.ButtonRegistryCheck.Name = "ButtonRegistryCheck"
        Me.ButtonRegistryCheck.Size = New System.Drawing.Size(82, 22)
        Me.ButtonRegistryCheck.TabIndex = 1
        Me.ButtonRegistryCheck.Text = "check"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(240, 15)
        Me.Label5.Text = "Registry settings"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ButtonRegistryCreate
        '
        Me.ButtonRegistryCreate.Location = New System.Drawing.Point(147, 25)
        Me.ButtonRegistryCreate.Name = "ButtonRegistryCreate"
        Me.ButtonRegistryCreate.Size = New System.Drawing.Size(82, 22)
        Me.ButtonRegistryCreate.TabIndex = 0
        Me.ButtonRegistryCreate.Text = "create"
        '
        'PanelRegistry
        '
        Me.PanelRegistry.Controls.Add(Me.Label5)
        Me.PanelRegistry.Controls.Add(Me.ButtonRegistryCreate)
        Me.PanelRegistry.Controls.Add(Me.ButtonRegistryCheck)
        Me.PanelRegistry.Location = New System.Drawing.Point(0, 222)
        Me.PanelRegistry.Name = "PanelRegistry"
        Me.PanelRegistry.Size = New System.Drawing.Size(238, 50)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.PanelRegistry)
        Me.Controls.Add(Me.PanelAdvanced)
        Me.Controls.Add(Me.PanelRead)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "AIR300exampleVB"
        Me.PanelAdvanced.ResumeLayout(False)
        Me.PanelRead.ResumeLayout(False)
        Me.PanelRegistry.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelAdvanced As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxWriteData As System.Windows.Forms.TextBox
    Friend WithEvents ButtonReadUID As System.Windows.Forms.Button
    Friend WithEvents RadioButtonFDX As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxBlockNumber As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButtonHDX As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonWrite As System.Windows.Forms.Button
    Friend WithEvents ButtonReadBlock As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonReader As System.Windows.Forms.Button
    Friend WithEvents PanelRead As System.Windows.Forms.Panel
    Friend WithEvents LabelTagnumber As System.Windows.Forms.Label
    Friend WithEvents ButtonRegistryCheck As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonRegistryCreate As System.Windows.Forms.Button
    Friend WithEvents PanelRegistry As System.Windows.Forms.Panel

End Class
