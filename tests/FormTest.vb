<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in a new temporary folder made the current directory, with the main window
''' started as the program does, through its default instance.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    ReadOnly OldDirectory As String = Environment.CurrentDirectory
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>The texts of the message boxes answered so far.</summary>
    Protected ReadOnly Messages As New List(Of String)

    Sub New()
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>Writes ini files that name the stages S0 to S95 and one object, [01] [2A] Ring.</summary>
    Protected Sub WriteIniFiles()
        File.WriteAllLines("StageList.ini", Enumerable.Range(0, 96).Select(Function(i) "S" & i))
        File.WriteAllLines("ObjectList.ini", {"comment", "[01] [2A] Ring"})
    End Sub

    Protected Function Start() As Form1
        Dim Main = SETIDTBLEditor.My.Forms.Form1
        ' Mono's file dialogs open in the last folder used, which an earlier test has deleted.
        Main.OpenFileDialog1.InitialDirectory = Folder
        Main.SaveFileDialog1.InitialDirectory = Folder
        Answering(Sub() Main.Show())
        Return Main
    End Function

    ''' <summary>
    ''' Runs Act while a timer answers each modal box it opens: a file dialog gets FileName typed
    ''' in, then the box's default button is clicked.
    ''' </summary>
    Protected Sub Answering(Act As Action, Optional FileName As String = "setidtbl.bin")
        Dim Timer As New Timer With {.Interval = 100}
        AddHandler Timer.Tick, Sub()
                                   For Each Box As Form In Application.OpenForms
                                       If Box.Modal AndAlso Box.AcceptButton IsNot Nothing Then
                                           If TypeOf Box.ActiveControl Is ComboBox Then Box.ActiveControl.Text = FileName
                                           Dim Text = Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           If Text IsNot Nothing Then Messages.Add(Text.GetValue(Box))
                                           Box.AcceptButton.PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Timer.Start()
        Try
            Act()
        Finally
            Timer.Dispose()
        End Try
    End Sub

    ''' <summary>A table whose entry i has object list i Mod 256 and object type &amp;H2A.</summary>
    Protected Function Table(Optional Length As Integer = 10240) As Byte()
        Dim Bytes(Length - 1) As Byte
        For i = 0 To Length \ 20 - 1
            Bytes(i * 20 + 18) = i Mod 256
            Bytes(i * 20 + 19) = &H2A
        Next
        Return Bytes
    End Function

    ''' <summary>Writes the ini files and Bytes as setidtbl.bin, then starts.</summary>
    Protected Function StartWith(Bytes As Byte()) As Form1
        WriteIniFiles()
        File.WriteAllBytes("setidtbl.bin", Bytes)
        Return Start()
    End Function

    ''' <summary>Starts with Bytes as setidtbl.bin and opens it by the menu.</summary>
    Protected Function OpenTable(Bytes As Byte()) As Form1
        Dim Main = StartWith(Bytes)
        Answering(Sub() Main.OpenToolStripMenuItem1.PerformClick())
        Return Main
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
            Open.Dispose()
        Next
        Environment.CurrentDirectory = OldDirectory
        Directory.Delete(Folder, True)
    End Sub
End Class
