' One class, so that xunit runs these tests one after another: they share the clipboard and PATH.
Public Class Form1Tests
    ''' <summary>
    ''' DoNotVerify returns the path even when the folder does not exist, so it matches what the
    ''' list shows on a machine without a desktop folder.
    ''' </summary>
    Private Shared ReadOnly Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop, Environment.SpecialFolderOption.DoNotVerify)

    ''' <summary>
    ''' Show plus DoEvents lets the form's load and layout handlers run before a test reads the
    ''' list.
    ''' </summary>
    Private Shared Function ShownForm() As Form1
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Single throws when no row, or more than one row, carries that text.
    ''' </summary>
    Private Shared Function Row(ByVal f As Form1, ByVal name As String) As ListViewItem
        Return f.lst.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name)
    End Function

    <Fact>
    Public Sub StartsAndKeepsItsWindowUp()
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SpecialFolders.exe")
        ' Launches the built program under mono and waits ten seconds. The xwininfo lookup
        ' succeeds only if a window titled SpecialFolders is up by then.
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        Try
            Threading.Thread.Sleep(10000)
            Assert.False(program.HasExited, "the program died")
            Dim xwininfo As Process = Process.Start(New ProcessStartInfo("xwininfo", "-name SpecialFolders") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            xwininfo.WaitForExit()
            Assert.Equal(0, xwininfo.ExitCode)
        Finally
            ' Runs on failure too, so a failed assertion leaves no program running.
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ListsEveryCsidlInValueOrderWithItsPath()
        Using f As Form1 = ShownForm()
            ' The expected rows are the enum values in numeric order with the prefix dropped, so
            ' CSIDL_DESKTOP becomes DESKTOP. Assert.Equal on sequences also checks that order.
            Dim names = [Enum].GetValues(GetType(CSIDL)).Cast(Of CSIDL)().OrderBy(Function(v) CInt(v)).Select(Function(v) v.ToString().Substring("CSIDL_".Length))
            Assert.Equal(names, f.lst.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            Assert.Equal(Desktop, Row(f, "DESKTOP").SubItems(1).Text)
            Assert.Equal("", Row(f, "CONTROLS").SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub PathColumnFillsTheListWhenResized()
        Using f As Form1 = ShownForm()
            Dim before As Integer = f.lst.Width
            f.Width += 100
            Application.DoEvents()
            Assert.Equal(before + 100, f.lst.Width)
            ' With a 500-pixel list, a 150-pixel first column and a 17-pixel scrollbar, the path
            ' column should be 500 - 150 - 4 - 17 = 329.
            Assert.Equal(f.lst.Width - f.lst.Columns(0).Width - 4 - SystemInformation.VerticalScrollBarWidth, f.lst.Columns(1).Width)
        End Using
    End Sub

    <Fact>
    Public Sub CopyPutsJustTheSelectedPathOnTheClipboard()
        Using f As Form1 = ShownForm()
            ' The marker text must survive a copy with nothing selected and a copy of CONTROLS,
            ' whose path is empty.
            Clipboard.SetText("before")
            f.CopyToolStripMenuItem.PerformClick()
            Assert.Equal("before", Clipboard.GetText())
            Row(f, "CONTROLS").Selected = True
            f.CopyToolStripMenuItem.PerformClick()
            Assert.Equal("before", Clipboard.GetText())
            Row(f, "DESKTOP").Selected = True
            f.CopyToolStripMenuItem.PerformClick()
            Assert.Equal(Desktop, Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheRowsFolderInExplorer()
        ' An explorer.exe first on PATH that writes down the folder it is asked to open.
        Dim bin As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Dim explorer As String = IO.Path.Combine(bin, "explorer.exe")
        IO.Directory.CreateDirectory(bin)
        ' printf %s writes no trailing newline, so the file holds exactly the argument.
        IO.File.WriteAllText(explorer, "#!/bin/sh" & vbLf & "printf %s ""$1"" > ""$0.arg""" & vbLf)
        Process.Start("chmod", "+x " & explorer).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Using f As Form1 = ShownForm()
            Row(f, "DESKTOP").Selected = True
            ' OnDoubleClick is protected, so reflection raises the list's DoubleClick without a
            ' mouse.
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lst, {EventArgs.Empty})
        End Using
        ' The launch is asynchronous. This polls for up to 50 × 100 ms = 5 s before reading the
        ' file.
        For i As Integer = 1 To 50
            If IO.File.Exists(explorer & ".arg") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(Desktop, IO.File.ReadAllText(explorer & ".arg"))
    End Sub
End Class
