' Lists the system's special folders in a two-column list view, with a name on the left and a
' resolved path on the right. Once the form is shown, each CSIDL value is turned into a row, and
' each path comes from ShSpecialFolders. The load handler first sets full-row selection, so a
' click anywhere on a row selects it. The copy and double-click handlers both read column 1 of the
' first selected row.
Imports System.Runtime.InteropServices

Public Class Form1
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" _
        (ByVal hwnd As Int32, _
        ByVal wMsg As Int32, _
        ByVal wParam As Int32, _
        ByVal lParam As Int32) As Int32

    Private Const LVS_EX_FULLROWSELECT = &H20
    Private Const LVS_EX_SIMPLESELECT = &H100000
    Private Const LVM_FIRST = &H1000
    Private Const LVM_GETEXTENDEDLISTVIEWSTYLE = LVM_FIRST + 55
    Private Const LVM_SETEXTENDEDLISTVIEWSTYLE = LVM_FIRST + 54


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' full row select
        Dim dwExStyle As Long
        ' The current extended style is read first and then ORed with the new bit, so any extended
        ' styles that are already set are kept.
        dwExStyle = SendMessage(lst.Handle, LVM_GETEXTENDEDLISTVIEWSTYLE, 0, 0)
        dwExStyle = dwExStyle Or LVS_EX_FULLROWSELECT
        SendMessage(lst.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, 0, dwExStyle)
    End Sub

    Private Sub lst_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.Resize
        ScaleColumn()
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
    End Sub

    Private Sub ScaleColumn()
        ' The second column fills the rest of the width. For example, a list 500 wide with a first
        ' column of 150 and a scroll bar of 17 gives 500 - 150 - 4 - 17 = 329.
        lst.Columns.Item(1).Width = lst.Width - lst.Columns.Item(0).Width - 4 - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth
    End Sub

    Private Sub ListSpecialFolders()
        ScaleColumn()
        Dim item As ListViewItem
        Dim folderName As String
        Dim folder As CSIDL
        ' Enum.GetValues returns the values sorted by number rather than in declaration order, so
        ' rows appear in that order.
        For Each folder In [Enum].GetValues(GetType(CSIDL))
            folderName = [Enum].GetName(GetType(CSIDL), folder)
            ' Each enum name starts with the six characters "CSIDL_", so "CSIDL_DESKTOP" is shown
            ' as "DESKTOP".
            folderName = folderName.Remove(0, 6)
            item = lst.Items.Add(folderName)
            item.SubItems.Add(SpecialFolders.ShSpecialFolders.GetSpecialFolderPath(Me.Handle, folder))
        Next
    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ListSpecialFolders()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        If lst.SelectedItems.Count = 0 Then Return
        Dim clipdata As String = lst.SelectedItems(0).SubItems(1).Text
        ' A failed lookup stores an empty path, and such a row is not copied.
        If clipdata = "" Then Return
        Clipboard.SetText(clipdata)
    End Sub

    Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.Click

    End Sub


    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Dim folderPath As String = lst.SelectedItems(0).SubItems(1).Text
        ' The path is wrapped in quotes so that a folder name with spaces reaches explorer.exe as
        ' one argument.
        Shell("explorer.exe """ & folderPath & """", AppWinStyle.NormalFocus)
    End Sub
End Class
