Imports System.IO
Imports Agrident

Public Class Form1
    Private WithEvents myReader As RFIDReader
    Private bModeReadTagnumbers As Boolean

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' some things to start with in this example
        InitReader()
        ' InitReader must run before InitGUI, because selecting the first port fires
        ' ComboBoxPorts_SelectedIndexChanged, which writes PortName to myReader.
        InitGUI()
    End Sub

    Private Sub InitReader()
        '   instantiate the reader object
        myReader = New RFIDReader(RFIDReader.ReaderModelId.Reader_ABR200, RFIDReader.ConnectionTypes.RS232)

        ' when using only one reader avoid powerconsumption on PowerSupply by switching off when not in use
        myReader.PowerControlAuto = False
    End Sub

    Private Sub InitGUI()
        ' init the comports combobox widget
        'This populates the combobox list with ports.
        'If ports are found it will select the first port in the list as default.
        ComboBoxPorts.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        If ComboBoxPorts.Items.Count > 0 Then
            ComboBoxPorts.SelectedIndex = 0
        End If

        ' init the block combobox widget
        ' fill the range of allowable block numbers, default is 7
        For i As Integer = 5 To 13
            ComboBoxBlockNumber.Items.Add(i.ToString)
        Next
        ' Items run 5 to 13, so index 2 selects block 7.
        ComboBoxBlockNumber.SelectedIndex = 2
    End Sub

    'Open the readers comport and return the result.
    ' There is no interaction with the virtual midas yet.
    Private Function ConnectReader() As Boolean
        myReader.PortOpen = True
        ' Success is read back from PortOpen rather than assumed from the assignment.
        Return myReader.PortOpen
    End Function

    Private Sub DisconnectReader()
        ' close port, avoid hanging threads
        myReader.PortOpen = False
    End Sub

    '   read th active tag id
    '   disconnect the reader
    '   present results
    Private Sub myTagdataReceivedHandler(ByVal tagdata As RFIDReader.TAGINFOPTYPE)
        '   reader was disconnected intentionally, or thread is slow in responding.
        '   No use in handling any more of this event now.
        If myReader.PortOpen = False Then
            ' Events queued by BeginInvoke can arrive after the port was closed. They are dropped
            ' here.
            Exit Sub
        End If

        '   reader is in stream mode, but has been switched to advanced mode overnight.
        '   No use in handling any more of this event now.
        If bModeReadTagnumbers = False Then
            Exit Sub
        End If

        '   we have found a tagnumber!
        DisconnectReader()
        ' The port is closed first so UpdateGUI sees it closed. The button reverts to START, the
        ' panels re-enable and the flag drops, so later queued tag events exit early. UpdateGUI
        ' clears the label only while the port is open, so this number stays.
        LabelTagnumber.Text = tagdata.TagNumberString
        UpdateGUI()
    End Sub

    '   This comes from a worker thread!
    Private Sub myReader_TagdataReceived(ByVal tagInfo As RFIDReader.TAGINFOPTYPE) Handles myReader.TagdataReceived
        ' Invoke does handle C'n'C from a worker thread! Yeah, OO!
        Me.BeginInvoke(New RFIDReader.TagdataReceivedEventHandler(AddressOf myTagdataReceivedHandler), tagInfo)
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '   immediate termination may be considered unwanted behaviour.
        '   close the reader port, avoid connection open and threads hanging around
        '   not it's a Kill but more a polite e.Cancel = True until all work is completed
        myReader.PortOpen = False

    End Sub

    '   toggle state open/close comport
    '   update GUI widgets, leave them in the new state
    Private Sub ButtonReader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReader.Click
        myReader.PortOpen = Not myReader.PortOpen
        UpdateGUI()
    End Sub

    Private Sub UpdateGUI()
        ' get current state
        Dim bState As Boolean = myReader.PortOpen

        ' update state labels and widgets
        If bState Then
            LabelTagnumber.Text = ""
        End If
        ButtonReader.Text = IIf(bState, "STOP read", "START read")
        ButtonReader.BackColor = IIf(bState, Color.Red, SystemColors.Control)
        ' While streaming, the port cannot change and advanced calls cannot reopen the port.
        PanelAdvanced.Enabled = Not bState
        PanelPort.Enabled = Not bState
        bModeReadTagnumbers = bState
    End Sub

    Private Sub EnableAllPanels(ByVal enable As Boolean)
        PanelAdvanced.Enabled = enable
        PanelRead.Enabled = enable
        PanelPort.Enabled = enable
    End Sub

    Private Sub ButtonReadUID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReadUID.Click
        EnableAllPanels(False)
        ' Cleared before ConnectReader opens the port, so tag events raised during the advanced
        ' call are ignored by the handler.
        bModeReadTagnumbers = False
        ReadUID()
        EnableAllPanels(True)
    End Sub

    Private Sub ReadUID()
        If ConnectReader() = False Then
            Exit Sub
        End If

        ' find the active tag in the field and return it's UID bytes
        Dim uid As Byte() = myReader.Adv_read_uid(GetCMD())

        ' Closed before the message box, so the port is not held open while the dialog waits.
        DisconnectReader()

        ' any tagnumber?
        If uid.Length <> 0 Then
            ' Reversed for display only, so the most significant byte comes first. ReadSingleBlock
            ' and WriteSingleBlock pass the UID on in the order it was received.
            Array.Reverse(uid)
            MsgBox(BitConverter.ToString(uid), MsgBoxStyle.Information, "UID")
        Else
            ' An empty UID array is the failure signal; LastError then holds the reason.
            MsgBox(String.Format("reading UID failed ({0})", myReader.LastError()), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub ButtonReadBlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReadBlock.Click
        EnableAllPanels(False)
        bModeReadTagnumbers = False
        ReadBlock()
        EnableAllPanels(True)
    End Sub

    Private Sub ReadBlock()
        If ConnectReader() = False Then
            Exit Sub
        End If

        ' only if we have an UID we can read the data.
        Dim data As Byte() = ReadSingleBlock()

        DisconnectReader()

        ' we have inventoried an UID and reading succeeded
        If data.Length <> 0 Then
            Dim hex As String = BitConverter.ToString(data)
            Dim chr As String = System.Text.Encoding.Default.GetString(data, 0, data.Length)
            ' For data "ABCD" this shows "41-42-43-44 / ABCD".
            MsgBox(hex & " / " & chr, MsgBoxStyle.Information, String.Format("Block {0} data", GetBlocknumber()))
        Else
            MsgBox(String.Format("reading block {0} failed ({1})", GetBlocknumber(), myReader.LastError()), MsgBoxStyle.Exclamation)
        End If

    End Sub

    ' two step proces, identify tag to get a valid UID, then get data at required block address.
    ' 8-bytes UID are binary converted LSBF, remember that!
    Private Function ReadSingleBlock() As Byte()
        ' find the active tag in the field and return it's UID
        Dim uid As Byte() = myReader.Adv_read_uid(GetCMD())

        'if we have an UID then we can read a block
        If uid.Length >= 1 Then
            Return myReader.Adv_read_data(GetCMD(), GetBlocknumber(), 1, uid)
        End If

        ' On failure the empty UID array is returned, so ReadBlock sees zero length as failure.
        Return uid
    End Function

    Private Sub ButtonWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWrite.Click
        EnableAllPanels(False)
        bModeReadTagnumbers = False
        WriteBlock()
        EnableAllPanels(True)
    End Sub

    Private Sub WriteBlock()
        If ConnectReader() = False Then
            Exit Sub
        End If

        ' only if we have an UID we can write in the tag.
        Dim err As String = WriteSingleBlock()

        DisconnectReader()

        ' any tagnumber?
        If err.Length < 1 Then
            MsgBox("ok", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, String.Format("write block {0}", GetBlocknumber()))
        Else
            MsgBox(err, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, String.Format("write block {0}", GetBlocknumber()))
        End If
    End Sub

    ' two step proces, identify tag to get a valid UID, then get data at required block address.
    ' 8-bytes UID are binary converted LSBF, remember that!
    ' this REALLY seems convoluted as UID is not required to write a block, BUT correct!
    Private Function WriteSingleBlock() As String
        ' find the active tag in the field and return it's UID
        Dim uid As Byte() = myReader.Adv_read_uid(GetCMD())

        If uid.Length < 1 Then
            Return "failed to read UID"
        End If
        'if we have an UID then we can write a block (4 bytes data)
        Dim result As Integer = myReader.Adv_write_block(GetCMD(), GetBlocknumber(), uid, GetUserData())
        If (result <> 0) Then
            Return "failed to write block"
        End If
        ' An empty string means success; WriteBlock tests for Length < 1.
        Return ""
    End Function

    Private Function GetCMD() As Byte
        ' The same message id selects FDX or HDX for the UID read, block read and block write
        ' calls.
        Return IIf(RadioButtonFDX.Checked, RFIDReader.MessageId.Adv_read_data_FDX, RFIDReader.MessageId.Adv_read_data_HDX)
    End Function

    Private Function GetBlocknumber() As Byte
        ' DropDownList with items 5 to 13 keeps Text parseable as a Byte.
        Return Byte.Parse(ComboBoxBlockNumber.Text)
    End Function

    Private Function GetUserData() As Byte()
        'all block require 4 byte with data
        Dim input As String = TextBoxWriteData.Text.PadRight(4)
        ' PadRight guarantees at least four characters, so GetBytes(…, 0, 4) cannot run past the
        ' end. Only the first four are taken. For example, "AB" becomes "AB  ", which gives 41 42
        ' 20 20. Under a multi-byte ANSI code page, four characters can encode to more than four
        ' bytes.
        Dim data() As Byte = System.Text.Encoding.Default.GetBytes(input.ToCharArray, 0, 4)

        Return data
    End Function

    ' handles comport selection by user
    Private Sub ComboBoxPorts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxPorts.SelectedIndexChanged
        myReader.PortName = ComboBoxPorts.Text
    End Sub
End Class
