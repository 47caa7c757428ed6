' The jobs every reader program offers, run through its Form1 as a user would, with the
' stand-in reader file in a temporary folder. Each program's tests inherit these.
Public MustInherit Class ReaderFormTests
    Implements IDisposable

    ''' <summary>
    ''' PutTag writes the UID as 01 to 08, so a UID read is expected to show the same bytes in
    ''' reverse order.
    ''' </summary>
    Protected Const UidReversed As String = "08-07-06-05-04-03-02-01"
    ''' <summary>
    ''' GetTempFileName creates an empty file on disk, so every test instance gets its own reader
    ''' file.
    ''' </summary>
    Private ReadOnly readerFile As String = Path.GetTempFileName()
    Protected ReadOnly Form As Form

    Protected MustOverride Function CreateForm() As Form

    Protected Sub New()
        ' Set before the form is created, so whatever the form takes from this variable points at
        ' this test's file.
        Environment.SetEnvironmentVariable("AGRIDENT_READER", readerFile)
        ' Default tag: an FDX tag whose block 7 holds the ASCII bytes for "ABCD".
        PutTag("type=FDX", "block7=41-42-43-44")
        Form = CreateForm()
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        File.Delete(readerFile)
    End Sub

    ''' <summary>
    ''' Rewrites the whole file on each call. The tag number and UID always come first, followed by
    ''' the given lines. With no arguments, the tag has no type and no blocks.
    ''' </summary>
    Protected Sub PutTag(ParamArray lines As String())
        File.WriteAllLines(readerFile, {"tagnumber=982 000123456789", "uid=01-02-03-04-05-06-07-08"}.Concat(lines))
    End Sub

    Protected Function Control(name As String) As Control
        ' Searches nested containers too. It throws if no control has the name.
        Return Form.Controls.Find(name, True)(0)
    End Function

    ' Clicks the button and returns the text of the message box it shows, which a timer closes.
    Protected Function MessageAfterClick(button As String) As String
        Dim text As String = Nothing
        ' PerformClick does not return while the message box is open, but the modal loop keeps
        ' pumping messages, so this timer's Tick can find and close the box.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot Form)
                If box Is Nothing Then Exit Sub
                ' The timer is stopped only once a second form is open. If the click shows no box,
                ' the timer is disposed after the click returns and Nothing is returned.
                timer.Stop()
                text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                box.Close()
            End Sub
        timer.Start()
        CType(Control(button), Button).PerformClick()
        timer.Dispose()
        Return text
    End Function

    <Fact>
    Public Sub StartReadShowsTagNumberAndStops()
        Dim button = CType(Control("ButtonReader"), Button)
        button.PerformClick()
        Assert.Equal("STOP read", button.Text)
        ' Gives the read up to five seconds. DoEvents lets the form's UI-thread work run until the
        ' label is filled.
        Dim until = DateTime.Now.AddSeconds(5)
        Do While Control("LabelTagnumber").Text = "" AndAlso DateTime.Now < until
            Application.DoEvents()
        Loop
        Assert.Equal("982 000123456789", Control("LabelTagnumber").Text)
        Assert.Equal("START read", button.Text)
        Assert.True(Control("PanelAdvanced").Enabled)
    End Sub

    <Fact>
    Public Sub ReadUidShowsTheBytesReversed()
        Assert.Equal(UidReversed, MessageAfterClick("ButtonReadUID"))
    End Sub

    <Fact>
    Public Sub ReadBlockShowsHexAndText()
        Assert.Equal("41-42-43-44 / ABCD", MessageAfterClick("ButtonReadBlock"))
        ' Typed text is no block number: the list keeps block 7.
        Control("ComboBoxBlockNumber").Text = "x"
        Assert.Equal("41-42-43-44 / ABCD", MessageAfterClick("ButtonReadBlock"))
    End Sub

    <Fact>
    Public Sub WrittenBlockReadsBack()
        ' "WXYZ" should come back as bytes 57-58-59-5A.
        CType(Control("ComboBoxBlockNumber"), ComboBox).SelectedItem = "9"
        Control("TextBoxWriteData").Text = "WXYZ"
        Assert.Equal("ok", MessageAfterClick("ButtonWrite"))
        Assert.Equal("57-58-59-5A / WXYZ", MessageAfterClick("ButtonReadBlock"))
    End Sub

    <Fact>
    Public Sub UidReadNeedsTheCheckedKindOfTag()
        PutTag("type=HDX")
        ' The file now holds an HDX tag, so the UID read fails until the HDX option is checked.
        Assert.StartsWith("reading UID failed (", MessageAfterClick("ButtonReadUID"))
        CType(Control("RadioButtonHDX"), RadioButton).Checked = True
        Assert.Equal(UidReversed, MessageAfterClick("ButtonReadUID"))
    End Sub

    <Fact>
    Public Sub MistakesShowTheirError()
        CType(Control("ComboBoxBlockNumber"), ComboBox).SelectedItem = "5"
        ' Only block 7 exists in the file, so block 5 cannot be read.
        Assert.StartsWith("reading block 5 failed (", MessageAfterClick("ButtonReadBlock"))
        ' Without a type line, the tag matches neither kind, so reading the UID fails and the
        ' write stops at that step.
        PutTag()
        Assert.StartsWith("reading UID failed (", MessageAfterClick("ButtonReadUID"))
        Assert.Equal("failed to read UID", MessageAfterClick("ButtonWrite"))
    End Sub
End Class
