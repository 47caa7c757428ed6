''' <summary>
''' Drives one AIR300 reader over USB in two ways. The START/STOP button keeps the port open and
''' shows the first tag number that arrives. The other buttons each open the port, read the tag UID,
''' optionally read or write one data block, and close the port again. The bModeReadTagnumbers flag
''' is set from the port state by UpdateGUI and tells the tag-event handler whether to show
''' arrivals. Tag events are marshalled onto the UI thread before any control is touched, and the
''' registry buttons check or create the reader's registry entries.
''' </summary>
Public Class Form1

    '############################################################
    ' Example application to demonstrate the usage of the 
    ' CFAir class library for AIR300 specific functions
    '############################################################



    Private WithEvents myReader As New Agrident.RFIDReader(Agrident.RFIDReader.ReaderModelId.AIR300, Agrident.RFIDReader.ConnectionTypes.USB)
    ''' <summary>
    ''' True only while continuous reading is on; the marshalled tag handler ignores every event
    ''' while it is False.
    ''' </summary>
    Private bModeReadTagnumbers As Boolean


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For blockNumber As Integer = 5 To 13
            ComboBoxBlockNumber.Items.Add(blockNumber.ToString())
        Next
        ' The items are "5" through "13", so index 2 makes block 7 the default.
        ComboBoxBlockNumber.SelectedIndex = 2
        ButtonReader.Focus()
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        myReader.PortOpen = False
    End Sub

    Private Function StartRfidReader() As Boolean
        myReader.PortOpen = True
        ' Reports the port state after the attempt, so a failed open returns False and the callers
        ' exit before sending any command.
        Return myReader.PortOpen
    End Function

    Private Sub StopRfidReader()
        myReader.PortOpen = False
    End Sub

    Private Sub myReader_TagdataReceived(ByVal tagInfo As Agrident.RFIDReader.TAGINFOPTYPE) Handles myReader.TagdataReceived
        'An event was received from the RFIDReader class. This event may come in any thread. To update elements
        'of the GUI or Form, you have to use the BeginInvoke-statement:
        Me.BeginInvoke(New Agrident.RFIDReader.TagdataReceivedEventHandler(AddressOf myTagdataReceivedHandler), tagInfo)
    End Sub

    Private Sub myTagdataReceivedHandler(ByVal tagdata As Agrident.RFIDReader.TAGINFOPTYPE)

        ' BeginInvoke runs this later than the event was raised, so by now the port may be closed
        ' or the mode cleared; such stale events are dropped.
        If Not myReader.PortOpen Then Exit Sub
        If Not bModeReadTagnumbers Then Exit Sub

        'got a tagnumber. stop the reader because no more tagnumbers are expected
        StopRfidReader()

        'display the tagnumber
        LabelTagnumber.Text = tagdata.TagNumberString

        'play a sound
        myReader.PlaySound(1)

        ' The port is now closed, so UpdateGUI restores "START read", re-enables the panels and
        ' resets the mode flag. The label keeps the tag number because it is cleared only when
        ' reading starts.
        UpdateGUI()

    End Sub

    Private Sub ButtonReader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReader.Click
        ' UpdateGUI derives every UI state from the actual PortOpen value, so if opening fails the
        ' form stays in its stopped state.
        myReader.PortOpen = Not myReader.PortOpen
        UpdateGUI()
    End Sub

    Private Sub UpdateGUI()
        Dim bReading As Boolean = myReader.PortOpen
        If bReading Then LabelTagnumber.Text = ""
        ButtonReader.Text = IIf(bReading, "STOP read", "START read")
        ButtonReader.BackColor = IIf(bReading, Color.Red, SystemColors.Control)
        PanelAdvanced.Enabled = Not bReading
        PanelRegistry.Enabled = Not bReading
        bModeReadTagnumbers = bReading
    End Sub


    Private Sub EnableAllPanels(ByVal enable As Boolean)
        PanelAdvanced.Enabled = enable
        PanelRead.Enabled = enable
        PanelRegistry.Enabled = enable
    End Sub


    Private Sub ButtonReadUID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReadUID.Click
        EnableAllPanels(False)
        ' Cleared before the port opens, so a tag event raised during the one-shot read is not
        ' shown as a tag number.
        bModeReadTagnumbers = False
        ReadUID()
        EnableAllPanels(True)
    End Sub

    Private Sub ReadUID()
        If Not StartRfidReader() Then Exit Sub
        Dim uid = myReader.Adv_read_uid(GetCMD())
        StopRfidReader()
        If uid.Length <> 0 Then
            ' The bytes are reversed before hex formatting; for example, bytes 01 02 03 are shown
            ' as "03-02-01".
            Array.Reverse(uid)
            MsgBox(BitConverter.ToString(uid), MsgBoxStyle.Information, "UID")
        Else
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
        If Not StartRfidReader() Then Exit Sub
        Dim data = ReadSingleBlock()
        StopRfidReader()
        If data.Length <> 0 Then
            Dim hex = BitConverter.ToString(data)
            ' The same bytes are also decoded with the system default code page and shown beside
            ' the hex.
            Dim str As String = System.Text.Encoding.Default.GetString(data, 0, data.Length)
            MsgBox(hex & " / " & str, MsgBoxStyle.Information, String.Format("Block {0} data", GetBlocknumber()))
        Else
            MsgBox(String.Format("reading block {0} failed ({1})", GetBlocknumber(), myReader.LastError()), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Function ReadSingleBlock() As Byte()
        Dim uid As Byte() = myReader.Adv_read_uid(GetCMD())
        ' An empty UID is passed through as the result, so ReadBlock reports the failure together
        ' with LastError.
        If uid.Length < 1 Then Return uid
        ' Reads one block at the selected block number, addressed to the tag whose UID was just
        ' read.
        Return myReader.Adv_read_data(GetCMD(), GetBlocknumber(), 1, uid)
    End Function

    Private Sub ButtonWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWrite.Click
        EnableAllPanels(False)
        bModeReadTagnumbers = False
        WriteBlock()
        EnableAllPanels(True)
    End Sub

    Private Sub WriteBlock()
        If Not StartRfidReader() Then Exit Sub
        Dim errorText = WriteSingleBlock()
        StopRfidReader()
        ' WriteSingleBlock signals success with an empty string and failure with a message.
        If errorText.Length < 1 Then
            MsgBox("ok", MsgBoxStyle.Information, String.Format("write block {0}", GetBlocknumber()))
        Else
            MsgBox(errorText, MsgBoxStyle.Critical, String.Format("write block {0}", GetBlocknumber()))
        End If
    End Sub

    Private Function WriteSingleBlock() As String
        Dim uid As Byte() = myReader.Adv_read_uid(GetCMD())
        If uid.Length < 1 Then Return "failed to read UID"
        Dim ret As Integer = myReader.Adv_write_block(GetCMD(), GetBlocknumber(), uid, GetUserData())
        ' Any nonzero return is treated as a failed write.
        If ret <> 0 Then Return "failed to write block"
        Return ""
    End Function

    Private Function GetCMD() As Byte
        ' FDX is used when its radio button is checked, otherwise HDX. The same command is used
        ' for the UID read and the block access, and the Object returned by IIf is converted to
        ' Byte.
        Return IIf(Me.RadioButtonFDX.Checked, Agrident.RFIDReader.MessageId.Cmd_AR_Adv_FDX_List, Agrident.RFIDReader.MessageId.Cmd_AR_Adv_HDX_List)
    End Function

    Private Function GetBlocknumber() As Byte
        ' The combo items are 5 to 13, so the parse always fits a Byte.
        Return Byte.Parse(Me.ComboBoxBlockNumber.Text)
    End Function

    Private Function GetUserData() As Byte()
        ' Padding with spaces gives at least four characters; for example, "AB" becomes "AB  ",
        ' and "ABCDEF" is cut to "ABCD" by the next line.
        Dim input As String = TextBoxWriteData.Text.PadRight(4)
        Return System.Text.Encoding.Default.GetBytes(input.ToCharArray(), 0, 4)
    End Function

    Private Sub ButtonRegistryCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRegistryCheck.Click
        'checks if registry entries for AIR300 already exists
        Dim regCheckError As Integer = myReader.REG_check_registry_entries_AIR300()
        ' Zero means the entries exist; any other value is reported as not found.
        If regCheckError = 0 Then
            MsgBox("registry entries for AIR300 already exist", MsgBoxStyle.Information)
        Else
            MsgBox("registry entries for AIR300 not found", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub ButtonRegistryCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRegistryCreate.Click
        Dim regCreateOk As Boolean = myReader.REG_create_registry_entries_AIR300()
        If regCreateOk Then
            MsgBox("registry entries for AIR300 created successfully", MsgBoxStyle.Information)
        Else
            MsgBox("failed to create registry entries for AIR300", MsgBoxStyle.Critical)
        End If
    End Sub
End Class
