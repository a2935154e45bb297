' Drives the real Form1 through its own controls and handlers. Form1 keeps its files in the
' working directory, so each test runs in a fresh one; the tests of one class never run in parallel.
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Environment.CurrentDirectory = Directory.CreateDirectory(dir).FullName
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(dir, True)
    End Sub

    ' Creates a folder holding one file and returns its path.
    Private Function Folder(name As String) As String
        Dim p = Directory.CreateDirectory(Path.Combine(dir, name)).FullName
        File.WriteAllText(Path.Combine(p, name & ".txt"), name)
        Return p
    End Function

    Private Shared Function Shown() As Form1
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub StartRestoresTheFilesAndClicksAndClosingSaveTheSettings()
        File.WriteAllText("items.txt", "eins" & vbCrLf & "zwei" & vbCrLf)
        File.WriteAllText("speicher.txt", dir)
        File.WriteAllText("config.txt", "True" & vbCrLf & "5" & vbCrLf & "12")
        Dim f = Shown()
        Assert.Equal({"eins", "zwei"}, f.ListBox1.Items.Cast(Of String)())
        Assert.Equal(dir, f.TextBox1.Text)
        Assert.True(f.cb_loeschen.Checked)
        Assert.Equal(5D, f.nud_tage.Value)
        Assert.Equal(12 * 3600000, f.Timer1.Interval)

        ' A click on the checkbox, one in the days box (Mono hands it on as MouseUp) and closing save.
        f.NumericUpDown1.Value = 3
        Assert.Equal(3 * 3600000, f.Timer1.Interval)
        Raise(f.cb_loeschen, "OnClick", EventArgs.Empty)
        Assert.Equal("False" & vbCrLf & "5" & vbCrLf & "3", File.ReadAllText("config.txt"))
        f.nud_tage.Value = 6
        Raise(f.nud_tage, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal("False" & vbCrLf & "6" & vbCrLf & "3", File.ReadAllText("config.txt"))
        f.nud_tage.Value = 7
        f.Close()
        Assert.Equal("False" & vbCrLf & "7" & vbCrLf & "3", File.ReadAllText("config.txt"))

        f = Shown()
        Assert.False(f.cb_loeschen.Checked)
        Assert.Equal(7D, f.nud_tage.Value)
        Assert.Equal(3D, f.NumericUpDown1.Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub AddingAFolderAndChoosingTheTargetTakeTheDialogsPathAndCancelChangesNothing()
        Dim a = Folder("a")
        Dim f = Shown()
        f.FolderBrowserDialog1.SelectedPath = a
        AnswerDialog("OK")
        f.Button1.PerformClick()
        AnswerDialog("OK")
        Raise(f.TextBox1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal(a & vbCrLf, File.ReadAllText("items.txt"))
        Assert.Equal(a, File.ReadAllText("speicher.txt"))

        ' Cancel keeps the dialog's earlier path, which must not be taken again.
        f.TextBox1.Text = dir
        AnswerDialog("Cancel")
        f.Button1.PerformClick()
        AnswerDialog("Cancel")
        Raise(f.TextBox1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal(a & vbCrLf, File.ReadAllText("items.txt"))
        Assert.Equal(dir, File.ReadAllText("speicher.txt"))
        f.Close()
    End Sub

    <Fact>
    Public Sub RemovingAFolderRewritesItems()
        File.WriteAllText("items.txt", "eins" & vbCrLf & "zwei" & vbCrLf)
        Dim f = Shown()
        f.ListBox1.SelectedIndex = 0
        f.Button2.PerformClick()
        Assert.Equal({"zwei"}, f.ListBox1.Items.Cast(Of String)())
        Assert.Equal("zwei" & vbCrLf, File.ReadAllText("items.txt"))
        f.Close()
    End Sub

    <Fact>
    Public Sub BackUpNowZipsEachFolderLogsTheMissingOneAndNeedsATarget()
        Dim a = Folder("a"), b = Folder("b"), missing = Path.Combine(dir, "fehlt")
        Dim a2 = Directory.CreateDirectory(Path.Combine(dir, "zwei", "a")).FullName
        Directory.CreateDirectory(Path.Combine(a, "sub"))
        File.WriteAllText(Path.Combine(a, "sub", "tief.txt"), "tief")
        Dim target = Directory.CreateDirectory(Path.Combine(dir, "ziel")).FullName
        File.WriteAllText("items.txt", a & vbCrLf & missing & vbCrLf & b & vbCrLf & a2 & vbCrLf)
        File.WriteAllText("speicher.txt", target)
        Dim f = Shown()
        f.Button3.PerformClick()

        ' The second folder named a gets its own archive, so it does not overwrite the first.
        Assert.Equal(3, Directory.GetFiles(target).Length)
        Dim zips = Directory.GetFiles(target, "*_.zip").Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray()
        Assert.Equal(2, zips.Length)
        Assert.Matches("^a_\d{1,2}\.\d{1,2}\.\d{4}_\d{1,2}-\d{1,2}_\.zip$", zips(0))
        Assert.Equal("b" & zips(0).Substring(1), zips(1))
        Using zip = Ionic.Zip.ZipFile.Read(Path.Combine(target, zips(0)))
            Assert.Contains("a.txt", zip.EntryFileNames)
            Assert.Contains("sub/tief.txt", zip.EntryFileNames)
        End Using
        Assert.Equal({missing}, f.cb_fehler.Items.Cast(Of String)())
        Dim log = Assert.Single(Directory.GetFiles(dir, "Fehler_Logdatei_*.txt"))
        Assert.Contains(missing, File.ReadAllText(log))
        Assert.NotEqual("0", f.lbl_letzteSicherung.Text)

        File.Delete("speicher.txt")
        Array.ForEach(Directory.GetFiles(target), AddressOf File.Delete)
        f.Button3.PerformClick()
        Assert.Empty(Directory.GetFiles(target))
        f.Close()
    End Sub

    <Fact>
    Public Sub TimerBacksUpAndDeletesOldFilesOnlyWhenChecked()
        Dim target = Directory.CreateDirectory(Path.Combine(dir, "ziel")).FullName
        File.WriteAllText("items.txt", Folder("a") & vbCrLf)
        File.WriteAllText("speicher.txt", target)
        Dim old = Path.Combine(target, "alt.zip")
        File.WriteAllText(old, "alt")
        ' Mono takes the creation time from the older of a file's write and change times.
        File.SetLastWriteTime(old, Now.AddDays(-10))
        Dim f = Shown()
        f.nud_tage.Value = 2
        f.Timer1.Interval = 100

        LetTimerFire(f, Function() Directory.GetFiles(target, "a_*.zip").Any())
        Assert.NotEmpty(Directory.GetFiles(target, "a_*.zip"))
        Assert.True(File.Exists(old))

        f.cb_loeschen.Checked = True
        LetTimerFire(f, Function() Not File.Exists(old))
        Assert.False(File.Exists(old))
        Assert.NotEmpty(Directory.GetFiles(target, "a_*.zip"))

        ' With the target folder gone, or without speicher.txt, a tick deletes nothing and does not fail.
        Directory.Delete(target, True)
        Raise(f.Timer1, "OnTick", EventArgs.Empty)
        File.Delete("speicher.txt")
        Raise(f.Timer1, "OnTick", EventArgs.Empty)
        f.Close()
    End Sub

    ' Raises a control's or the timer's event as a user's click or the clock does.
    Private Shared Sub Raise(c As Object, method As String, e As EventArgs)
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ' Clicks the button of the folder dialog that the next click opens, as a user does.
    Private Shared Sub AnswerDialog(button As String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Application.OpenForms.Cast(Of Form)().SelectMany(Function(d) d.Controls.OfType(Of Button)()) _
                                   .Single(Function(b) b.Text = button).PerformClick()
                           End Sub
        t.Start()
    End Sub

    ' Pumps messages while Timer1 runs, until done holds or ten seconds pass.
    Private Shared Sub LetTimerFire(f As Form1, done As Func(Of Boolean))
        Dim deadline = Now.AddSeconds(10)
        f.Timer1.Start()
        Do Until done() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        f.Timer1.Stop()
    End Sub
End Class
