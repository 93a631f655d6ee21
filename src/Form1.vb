' Edits a 10240-byte table of 512 records, each 20 bytes, loaded from a user-chosen file into
' TableStream and written back in the same layout. At start-up two text lists are read: object
' lines, which label each record by its list and type bytes, and stage names, which fill the
' checkbox list whose items map to the 96 bits of a record's twelve flag bytes. Picking a record
' in the combo box copies its bits into the checkboxes with BugFixFlag cleared, so the ItemCheck
' handler only writes bits the user toggles. Edits clear IHaveSaved, and closing is cancelled
' until a successful write sets it again.
Imports System.IO

Public Class Form1

    ''' <summary>
    ''' Raw lines of ObjectList.ini in file order; only the bracketed ones are parsed for names when
    ''' a table is opened.
    ''' </summary>
    Dim ObjNameStream As New List(Of String)
    ''' <summary>
    ''' Stage names, one per checkbox item; item n stands for bit n Mod 8 of flag byte n \ 8.
    ''' </summary>
    Dim StageNameStream As New List(Of String)
    ''' <summary>
    ''' Cleared by any user edit to a flag bit and set again only after a successful write; while
    ''' False, closing the form is cancelled.
    ''' </summary>
    Public IHaveSaved As Boolean = True
    ''' <summary>
    ''' While False, ItemCheck events raised by the code's own refresh of the checkboxes are ignored
    ''' instead of being written back into the table.
    ''' </summary>
    Public BugFixFlag As Boolean = True
    ''' <summary>
    ''' Mask for bit c of a byte, c from 0 to 7, so BitMask(5) is 32.
    ''' </summary>
    Dim BitMask() As Byte = {1, 2, 4, 8, 16, 32, 64, 128}
    ''' <summary>
    ''' Holds 512 entries after a successful open and is empty before one.
    ''' </summary>
    Public TableStream As New List(Of SetIdTableEntry)
    ''' <summary>
    ''' Index into TableStream of the record shown in the checkboxes; -1 means none, which blocks
    ''' edits.
    ''' </summary>
    Public CurrSelObjIndex As Integer = -1
    ''' <summary>
    ''' Path that Save writes to; Nothing until a file has been opened, which keeps both save
    ''' commands idle.
    ''' </summary>
    Public CurrentlyOpenFile As String

    Sub Form1_Load() Handles MyBase.Load
        KeyPreview = True 'This flag it's used to receive a KeyDown event from the Form object
        '---------------------------Loading Resource Files Objects/Stages List---------------------------
        Try 'Trying to load the Object List And Stage List
            Dim FileLine As String = ""
            ' The second argument lets the reader detect the encoding from a byte order mark.
            Using ObjectListInfo As New IO.StreamReader("ObjectList.ini", True)
                Do
                    FileLine = ObjectListInfo.ReadLine
                    ' A String compared with Nothing also equals an empty string, so reading stops
                    ' at end of file or at the first blank line.
                    If FileLine = Nothing Then Exit Do
                    ObjNameStream.Add(FileLine)
                Loop
                ObjectListInfo.Close()
            End Using

            Using StageListInfo As New IO.StreamReader("StageList.ini", True)
                Do
                    FileLine = StageListInfo.ReadLine
                    If FileLine = Nothing Then Exit Do
                    StageNameStream.Add(FileLine)
                Loop
                StageListInfo.Close()
            End Using
        Catch
            MessageBox.Show("Error loading data from external files") 'If any error occurs trying to load the resource files
            Close() 'Then close the program
        End Try


        ' The checkbox list needs at least 96 items, one per flag bit, or refreshing a record's
        ' bits will fail.
        For i = 0 To StageNameStream.Count - 1 'Adds all the Stage Names to the CheckedListBox1 items
            CheckedListBox1.Items.Add(StageNameStream(i))
        Next
    End Sub

    Public Sub OpenToolStripMenuItem1_Click() Handles OpenToolStripMenuItem1.Click
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                Dim SetIdTblBinFile As New BinaryReader(New FileStream(OpenFileDialog1.FileName, FileMode.Open))
                ' A file shorter than 512 records of 20 bytes makes a later index run past the
                ' array, which lands in the Catch and leaves the open table untouched.
                Dim BinFileBytes() As Byte = SetIdTblBinFile.ReadBytes(10240) 'Reading the setidtbl.bin file and storing it in an 1D byte array
                SetIdTblBinFile.Close()
                ' Filled apart, so a failed load leaves the open table and file as they were.
                Dim NewTableStream As New List(Of SetIdTableEntry)
                For i = 0 To 511
                    Dim TempEntry As New SetIdTableEntry

                    ' Each group of four flag bytes is stored in reverse order, so file byte 3
                    ' becomes Values(0); WriteToFile reverses it back. Bytes 12 to 17 of a record
                    ' are not read.
                    TempEntry.Values(0) = BinFileBytes(i * 20 + 3) '3 2 1 0
                    TempEntry.Values(1) = BinFileBytes(i * 20 + 2)
                    TempEntry.Values(2) = BinFileBytes(i * 20 + 1)
                    TempEntry.Values(3) = BinFileBytes(i * 20 + 0)

                    TempEntry.Values(4) = BinFileBytes(i * 20 + 7) '7 6 5 4
                    TempEntry.Values(5) = BinFileBytes(i * 20 + 6)
                    TempEntry.Values(6) = BinFileBytes(i * 20 + 5)
                    TempEntry.Values(7) = BinFileBytes(i * 20 + 4)

                    TempEntry.Values(8) = BinFileBytes(i * 20 + 11) '11 10 9 8
                    TempEntry.Values(9) = BinFileBytes(i * 20 + 10)
                    TempEntry.Values(10) = BinFileBytes(i * 20 + 9)
                    TempEntry.Values(11) = BinFileBytes(i * 20 + 8)

                    ' Bytes 18 and 19 identify the object and are matched against the object list
                    ' lines.
                    TempEntry.ObjectList = BinFileBytes(i * 20 + 18)
                    TempEntry.ObjectType = BinFileBytes(i * 20 + 19)

                    For Each line As String In ObjNameStream ' Get Acurate Object names from Object List .ini and checks if it's a commentary on the ini file
                        ' Bracketed lines are expected in the form [LL] [TT] name, with two hex
                        ' digits at positions 1 and 6.
                        If Not (line = Nothing Or line(0) <> "[" Or line = "") Then 'If its not a commentary on the .ini file (checks for brackets)
                            '---------------------------------------------------------------------------------Acurate Scanning--------------------------------
                            Dim ObjListNum As Byte
                            Dim ObjTypeNum As Byte
                            Dim HexVal As String
                            HexVal = line.Substring(1, 2) 'Cool method that scans the first hex value from the Object List into a variable
                            ObjListNum = Convert.ToByte(HexVal, 16)
                            HexVal = line.Substring(6, 2)
                            ObjTypeNum = Convert.ToByte(HexVal, 16)
                            ' A match keeps the whole line as the name and ends the search; each
                            ' non-match overwrites the name with a fallback, so an unmatched
                            ' record ends with the fallback.
                            If (ObjListNum = TempEntry.ObjectList) And (ObjTypeNum = TempEntry.ObjectType) Then
                                TempEntry.ObjectName = line
                                Exit For
                            Else
                                ' Example: list 10 and type 31 give "[0A] [1F] Unknown/Unused",
                                ' padded to two digits to match the line format.
                                If TempEntry.ObjectList < 16 Then
                                    HexVal = "[0" & TempEntry.ObjectList.ToString("X") & "]"
                                Else
                                    HexVal = "[" & TempEntry.ObjectList.ToString("X") & "]"
                                End If
                                If TempEntry.ObjectType < 16 Then
                                    HexVal = HexVal & " [0" & TempEntry.ObjectType.ToString("X") & "] Unknown/Unused"
                                Else
                                    HexVal = HexVal & " [" & TempEntry.ObjectType.ToString("X") & "] Unknown/Unused"
                                End If
                                TempEntry.ObjectName = HexVal
                            End If
                        End If
                    Next

                    NewTableStream.Add(TempEntry)
                Next
                ' The table, path and selection change together only after all 512 records were
                ' built.
                TableStream = NewTableStream
                CurrentlyOpenFile = OpenFileDialog1.FileName
                CurrSelObjIndex = -1 ' no object chosen in the new list
                ObjectNameComboBox.Items.Clear()
                For i = 0 To TableStream.Count - 1 'Adds all the Object Names to the ObjectNameComboBox Items
                    ObjectNameComboBox.Items.Add(TableStream(i).ObjectName)
                Next
            Catch
                MessageBox.Show("Error loading file")
            End Try
        End If
    End Sub

    Private Sub ObjectNameComboBox_SelectedIndexChanged() Handles ObjectNameComboBox.SelectedIndexChanged
        ' Combo box positions equal TableStream positions because the items were added in table
        ' order.
        CurrSelObjIndex = ObjectNameComboBox.SelectedIndex
        If CurrSelObjIndex = -1 Then Exit Sub ' nothing chosen, as when the list is cleared
        BugFixFlag = False
        ' Item i * 8 + c mirrors bit c of Values(i); for example item 13 is bit 5 of Values(1),
        ' mask 32.
        For i = 0 To 11 'Updates the UI Control
            For c = 0 To 7
                If (TableStream(CurrSelObjIndex).Values(i) And BitMask(c)) = BitMask(c) Then
                    CheckedListBox1.SetItemCheckState(i * 8 + c, CheckState.Checked)
                ElseIf (TableStream(CurrSelObjIndex).Values(i) And BitMask(c)) = 0 Then
                    CheckedListBox1.SetItemCheckState(i * 8 + c, CheckState.Unchecked)
                End If
            Next
        Next
        ' Restored so that user clicks after the refresh are written to the table again.
        BugFixFlag = True
    End Sub

    ''' <summary>
    ''' Runs before the checkbox state changes and writes the requested new state into the matching
    ''' bit of the selected record, using the same index split as the refresh above.
    ''' </summary>
    Private Sub CheckedListBox1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck
        If BugFixFlag And (CurrSelObjIndex <> -1) Then
            ' e.Index \ 8 picks the byte and e.Index Mod 8 the bit; Or sets that bit.
            If e.NewValue = CheckState.Checked Then TableStream(CurrSelObjIndex).Values(e.Index \ 8) = TableStream(CurrSelObjIndex).Values(e.Index \ 8) Or BitMask(e.Index Mod 8)
            If e.NewValue = CheckState.Unchecked Then TableStream(CurrSelObjIndex).Values(e.Index \ 8) = TableStream(CurrSelObjIndex).Values(e.Index \ 8) Xor BitMask(e.Index Mod 8)
            IHaveSaved = False
        End If
    End Sub

    Public Sub InfoToolStripMenuItem_Click() Handles InfoToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    ''' <summary>
    ''' Does nothing before a file has been opened, since WriteToFile needs all 512 records.
    ''' </summary>
    Public Sub SaveToolStripMenuItem1_Click() Handles SaveToolStripMenuItem1.Click
        If CurrentlyOpenFile <> Nothing Then
            WriteToFile(CurrentlyOpenFile)
        End If
    End Sub

    Public Sub SaveAsToolStripMenuItem_Click() Handles SaveAsToolStripMenuItem.Click
        If CurrentlyOpenFile <> Nothing Then
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                WriteToFile(SaveFileDialog1.FileName)
                ' Later plain saves go to the new path.
                CurrentlyOpenFile = SaveFileDialog1.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the full 10240-byte image from TableStream, which must hold 512 entries, reversing
    ''' each four-byte flag group back to file order.
    ''' </summary>
    Public Sub WriteToFile(ByRef FileNameString)
        Dim Output(10239) As Byte
        For i = 0 To 511
            Output(i * 20 + 0) = TableStream(i).Values(3) '3 2 1 0
            Output(i * 20 + 1) = TableStream(i).Values(2)
            Output(i * 20 + 2) = TableStream(i).Values(1)
            Output(i * 20 + 3) = TableStream(i).Values(0)

            Output(i * 20 + 4) = TableStream(i).Values(7) '7 6 5 4
            Output(i * 20 + 5) = TableStream(i).Values(6)
            Output(i * 20 + 6) = TableStream(i).Values(5)
            Output(i * 20 + 7) = TableStream(i).Values(4)

            Output(i * 20 + 8) = TableStream(i).Values(11) '11 10 9 8
            Output(i * 20 + 9) = TableStream(i).Values(10)
            Output(i * 20 + 10) = TableStream(i).Values(9)
            Output(i * 20 + 11) = TableStream(i).Values(8)

            ' The six bytes not kept in SetIdTableEntry are always written as zero.
            Output(i * 20 + 12) = 0
            Output(i * 20 + 13) = 0
            Output(i * 20 + 14) = 0
            Output(i * 20 + 15) = 0
            Output(i * 20 + 16) = 0
            Output(i * 20 + 17) = 0

            Output(i * 20 + 18) = TableStream(i).ObjectList
            Output(i * 20 + 19) = TableStream(i).ObjectType
        Next
        Try
            ' False overwrites the file instead of appending; IHaveSaved is set only when the
            ' write succeeds, and any failure shows the same message.
            My.Computer.FileSystem.WriteAllBytes(FileNameString, Output, False)
            IHaveSaved = True
        Catch
            MessageBox.Show("Error: File is being used by another process")
        End Try
    End Sub

    ''' <summary>
    ''' While there are unsaved edits, closing is cancelled and WarningSaveBox is shown instead.
    ''' </summary>
    Public Sub Form1Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not IHaveSaved Then
            e.Cancel = True
            WarningSaveBox.Show()
        End If
    End Sub

    ''' <summary>
    ''' The form gets keys first because KeyPreview was set on load. Ctrl+O opens whether or not
    ''' Shift is held; Ctrl+S saves and Ctrl+Shift+S saves under a new name.
    ''' </summary>
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.Control Then
            If e.KeyCode.ToString = "O" Then
                OpenToolStripMenuItem1_Click()
            End If
        End If
        If e.Control And Not e.Shift Then
            If e.KeyCode.ToString = "S" Then
                SaveToolStripMenuItem1_Click()
            End If
        End If
        If e.Control = True AndAlso e.Shift = True Then
            If e.KeyCode.ToString = "S" Then
                SaveAsToolStripMenuItem_Click()
            End If
        End If
    End Sub
End Class
