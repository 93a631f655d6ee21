''' <summary>
''' Shown by Form1 when it is closed with unsaved edits; acts on Form1's default instance.
''' </summary>
Public Class WarningSaveBox

    Private Sub SaveButton_Click() Handles SaveButton.Click
        Close()
        Form1.SaveToolStripMenuItem1_Click()
        ' If the write failed, IHaveSaved stays False and Form1 shows this box again.
        Form1.Close()
    End Sub

    Private Sub DontSaveButton_Click() Handles DontSaveButton.Click
        Close()
        Form1.IHaveSaved = True
        Form1.Close()
    End Sub

    Private Sub Cancel_Button_Click() Handles Cancel_Button.Click
        Close()
    End Sub
End Class
