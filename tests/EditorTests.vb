''' <summary>
''' Checks the editor against tables from Table, whose 20-byte entries give 512 entries in 10240
''' bytes. Each test opens setidtbl.bin by menu or keys, selects an entry, ticks stage boxes and
''' then checks the flag bytes, IHaveSaved, the messages or the saved file.
''' </summary>
Public Class EditorTests
    Inherits FormTest

    <Fact>
    Public Sub OpenNamesEachEntryFromTheObjectList()
        Dim Main = OpenTable(Table())
        Main.ObjectNameComboBox.SelectedIndex = 1
        Answering(Sub() Main.OpenToolStripMenuItem1.PerformClick()) ' again, with an object chosen
        Main.CheckedListBox1.SetItemChecked(0, True)
        Assert.True(Main.IHaveSaved) ' the new list has no object chosen
        Assert.Empty(Messages)
        ' Names show the entry's bytes at offsets 18 and 19 as two hex digits, so entry 16 is
        ' [10], with Unknown/Unused where ObjectList.ini has no such pair.
        Assert.Equal(512, Main.ObjectNameComboBox.Items.Count)
        Assert.Equal("[01] [2A] Ring", Main.ObjectNameComboBox.Items(1))
        Assert.Equal("[00] [2A] Unknown/Unused", Main.ObjectNameComboBox.Items(0))
        Assert.Equal("[10] [2A] Unknown/Unused", Main.ObjectNameComboBox.Items(16))
    End Sub

    <Fact>
    Public Sub OpenOfAShortFileShowsAnErrorAndKeepsWhatWasOpen()
        ' 10220 bytes is one entry short, which the test expects to be refused with an error and
        ' an empty list.
        Dim Main = OpenTable(Table(10220))
        Assert.Equal({"Error loading file"}, Messages)
        Assert.Empty(Main.ObjectNameComboBox.Items)
        File.WriteAllBytes("setidtbl.bin", Table()) ' the failed Open closed it
        Answering(Sub() Main.OpenToolStripMenuItem1.PerformClick())
        Main.ObjectNameComboBox.SelectedIndex = 1
        Main.CheckedListBox1.SetItemChecked(0, True)
        File.WriteAllBytes("short.bin", Table(10220))
        ' This failed Open must keep the earlier table and file, since the Save below still writes
        ' the edit to setidtbl.bin.
        Answering(Sub() Main.OpenToolStripMenuItem1.PerformClick(), "short.bin")
        Assert.Equal(2, Messages.Count)
        Main.SaveToolStripMenuItem1.PerformClick()
        Assert.Equal(1, File.ReadAllBytes("setidtbl.bin")(1 * 20 + 3))
    End Sub

    <Fact>
    Public Sub SelectingAnObjectTicksTheBoxesOfItsSetBits()
        Dim Bytes = Table()
        ' Offset 3 holds boxes 0 to 7 and offset 0 boxes 24 to 31 of the same four-byte group, so
        ' &H80 there is box 31; offset 11 starts the third group at box 64.
        Bytes(5 * 20 + 3) = &H21 ' flag byte 0: boxes 0 and 5
        Bytes(5 * 20 + 0) = &H80 ' flag byte 3: box 31
        Bytes(5 * 20 + 11) = &H1 ' flag byte 8: box 64
        Dim Main = OpenTable(Bytes)
        Main.ObjectNameComboBox.SelectedIndex = 5
        Assert.Equal({0, 5, 31, 64}, Main.CheckedListBox1.CheckedIndices.Cast(Of Integer))
        Main.ObjectNameComboBox.SelectedIndex = 6
        Assert.Empty(Main.CheckedListBox1.CheckedIndices)
        Assert.True(Main.IHaveSaved)
    End Sub

    <Fact>
    Public Sub TickingAStageBoxSetsAndClearsItsBit()
        Dim Main = OpenTable(Table())
        Main.CheckedListBox1.SetItemChecked(13, True)
        Assert.True(Main.IHaveSaved) ' no object chosen yet
        Main.CheckedListBox1.SetItemChecked(13, False)
        Main.ObjectNameComboBox.SelectedIndex = 2
        Main.CheckedListBox1.SetItemChecked(13, True)
        ' Box 13 is bit 13 - 8 = 5 of flag byte 1, so the byte is 2 ^ 5 = 32.
        Assert.Equal(32, Main.TableStream(2).Values(1))
        Assert.False(Main.IHaveSaved)
        Main.CheckedListBox1.SetItemChecked(13, False)
        Assert.Equal(0, Main.TableStream(2).Values(1))
    End Sub

    <Fact>
    Public Sub SaveWritesTheTableBackOverTheOpenFile()
        Dim Bytes = Table()
        ' These bytes lie past the twelve flag bytes for 96 stages; saving is expected to write
        ' them back as zero.
        For i = 12 To 17
            Bytes(2 * 20 + i) = &HFF
        Next
        Dim Main = StartWith(Bytes)
        Main.SaveToolStripMenuItem1.PerformClick()
        Assert.Equal(Bytes, File.ReadAllBytes("setidtbl.bin")) ' nothing is open yet
        Answering(Sub() Main.OpenToolStripMenuItem1.PerformClick())
        Main.ObjectNameComboBox.SelectedIndex = 2
        Main.CheckedListBox1.SetItemChecked(13, True)
        Main.SaveToolStripMenuItem1.PerformClick()
        For i = 12 To 17
            Bytes(2 * 20 + i) = 0
        Next
        Bytes(2 * 20 + 2) = 32
        Assert.Equal(Bytes, File.ReadAllBytes("setidtbl.bin"))
        Assert.True(Main.IHaveSaved)
    End Sub

    <Fact>
    Public Sub SaveAsWritesToTheNewFileAndSaveFollowsIt()
        Dim Bytes = Table()
        Dim Main = OpenTable(Bytes)
        Main.ObjectNameComboBox.SelectedIndex = 1
        Main.CheckedListBox1.SetItemChecked(0, True)
        Answering(Sub() Main.SaveAsToolStripMenuItem.PerformClick(), "copy.bin")
        Assert.Equal(1, File.ReadAllBytes("copy.bin")(1 * 20 + 3))
        Main.CheckedListBox1.SetItemChecked(1, True)
        Main.SaveToolStripMenuItem1.PerformClick()
        Assert.Equal(3, File.ReadAllBytes("copy.bin")(1 * 20 + 3))
        Assert.Equal(Bytes, File.ReadAllBytes("setidtbl.bin"))
    End Sub

    <Fact>
    Public Sub CtrlKeysOpenSaveAsAndSave()
        Dim Bytes = Table()
        Dim Main = StartWith(Bytes)
        ' OnKeyDown is protected, so the press is raised through reflection, with Control added to
        ' the given key.
        Dim Press = Sub(Key As Keys) GetType(Form1).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {New KeyEventArgs(Keys.Control Or Key)})
        Answering(Sub() Press(Keys.O))
        Assert.Equal(512, Main.ObjectNameComboBox.Items.Count)
        Main.ObjectNameComboBox.SelectedIndex = 1
        Main.CheckedListBox1.SetItemChecked(0, True)
        Answering(Sub() Press(Keys.Shift Or Keys.S), "copy.bin")
        Assert.Equal(1, File.ReadAllBytes("copy.bin")(1 * 20 + 3))
        Assert.Equal(Bytes, File.ReadAllBytes("setidtbl.bin")) ' Save As alone, not Save too
        Main.CheckedListBox1.SetItemChecked(1, True)
        ' Plain Ctrl+S must follow Save As to copy.bin, where boxes 0 and 1 make byte 23 equal 3.
        Press(Keys.S)
        Assert.Equal(3, File.ReadAllBytes("copy.bin")(1 * 20 + 3))
    End Sub
End Class
