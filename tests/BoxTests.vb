''' <summary>
''' Checks the about box and the prompt shown when the main window closes with unsaved edits. The
''' prompt tests reach it through EditAndClose, press one of its buttons, then check whether the
''' window closed and what setidtbl.bin holds.
''' </summary>
Public Class BoxTests
    Inherits FormTest

    <Fact>
    Public Sub AboutShowsTheVersionAndOKClosesIt()
        WriteIniFiles()
        Dim Main = Start()
        Main.InfoToolStripMenuItem.PerformClick()
        Dim About = Application.OpenForms.OfType(Of AboutBox1).Single()
        Assert.Equal("Version " & SETIDTBLEditor.My.Application.Info.Version.ToString, About.VersionLabel.Text)
        About.OKButton.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of AboutBox1))
        ' The box closed above has left OpenForms, so this click must show a new, visible one.
        Main.InfoToolStripMenuItem.PerformClick()
        Assert.True(Application.OpenForms.OfType(Of AboutBox1).Single().Visible)
    End Sub

    ''' <summary>Opens the table, ticks box 0 of entry 1 and closes the main window.</summary>
    Function EditAndClose(Bytes As Byte()) As Form1
        Dim Main = OpenTable(Bytes)
        Main.ObjectNameComboBox.SelectedIndex = 1
        Main.CheckedListBox1.SetItemChecked(0, True)
        ' Close returns with the window still shown and a modeless WarningSaveBox open, which
        ' callers then answer by its buttons.
        Main.Close()
        Return Main
    End Function

    <Fact>
    Public Sub ClosingWithUnsavedEditsAsksAndSaveWritesThenCloses()
        Dim Main = EditAndClose(Table())
        Assert.True(Main.Visible)
        Application.OpenForms.OfType(Of WarningSaveBox).Single().Cancel_Button.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of WarningSaveBox))
        Assert.True(Main.Visible)
        Main.Close()
        Application.OpenForms.OfType(Of WarningSaveBox).Single().SaveButton.PerformClick()
        ' Box 0 of entry 1 is bit 0 of the byte at 1 * 20 + 3 = 23.
        Assert.Equal(1, File.ReadAllBytes("setidtbl.bin")(1 * 20 + 3))
        Assert.True(Main.IsDisposed)
    End Sub

    <Fact>
    Public Sub DontSaveClosesWithoutWriting()
        Dim Bytes = Table()
        Dim Main = EditAndClose(Bytes)
        Application.OpenForms.OfType(Of WarningSaveBox).Single().DontSaveButton.PerformClick()
        Assert.True(Main.IsDisposed)
        Assert.Equal(Bytes, File.ReadAllBytes("setidtbl.bin"))
    End Sub
End Class
