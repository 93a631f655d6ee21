''' <summary>
''' Checks start-up in two cases. With the ini files shipped beside the test assembly, they fill the
''' 96 stage boxes and name the entries. With no ini files, the main window is expected to show an
''' error and stay hidden.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub StartListsTheShippedStagesAndOpenNamesFromTheShippedObjects()
        For Each Name In {"StageList.ini", "ObjectList.ini"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Name), Name)
        Next
        File.WriteAllBytes("setidtbl.bin", New Byte(10239) {})
        Dim Main = Start()
        Assert.Equal(96, Main.CheckedListBox1.Items.Count)
        Assert.Equal(File.ReadAllLines("StageList.ini"), Main.CheckedListBox1.Items.Cast(Of String))
        Answering(Sub() Main.OpenToolStripMenuItem1.PerformClick())
        Assert.Equal(File.ReadAllLines("ObjectList.ini")(1), Main.ObjectNameComboBox.Items(0))
    End Sub

    <Fact>
    Public Sub StartWithoutTheIniFilesShowsAnErrorAndCloses()
        Dim Main = Start()
        Assert.Equal({"Error loading data from external files"}, Messages)
        Assert.False(Main.Visible)
    End Sub
End Class
