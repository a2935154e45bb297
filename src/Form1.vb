''' <summary>
''' Backs up a list of folders as zip archives on a timer, keeping its state in three files in the
''' working directory: items.txt holds the source folders, speicher.txt the target folder, and
''' config.txt the delete flag, the age in days and the interval in hours. Form1_Load reads these
''' files back into the controls and starts Timer1. Each tick, or Button3, runs backup, which zips
''' every listed folder into the target, and then altesloeschen, which prunes old files there. The
''' folder list is rewritten after every add or remove. The settings are rewritten on a checkbox
''' click, on mouse-up on the days control and when the form closes.
''' </summary>
Public Class Form1


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ergebnis As DialogResult = FolderBrowserDialog1.ShowDialog()
        Dim sPath As String = FolderBrowserDialog1.SelectedPath
        ' On cancel, SelectedPath can still hold an earlier choice, so the OK check is what keeps
        ' it out of the list.
        If ergebnis = DialogResult.OK And sPath.Length > 1 Then
            ListBox1.Items.Add(sPath)
        End If
        ' This runs even when the dialog was cancelled, rewriting items.txt with the unchanged
        ' list.
        abspeichern()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ListBox1.Items.Remove(ListBox1.SelectedItem)
        abspeichern()
    End Sub

    Private Sub TextBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox1.MouseClick
        Dim ergebnis As DialogResult = FolderBrowserDialog1.ShowDialog()
        Dim sPath As String = FolderBrowserDialog1.SelectedPath
        If ergebnis = DialogResult.OK And sPath.Length > 1 Then
            TextBox1.Text = sPath
        End If

        Dim filenameSpeicher As String = "speicher.txt"
        Try
            ' Deleting first makes the append below write the path as the whole file, so backup
            ' and altesloeschen read back exactly one path. The empty Catch ignores failures such
            ' as a locked file.
            System.IO.File.Delete("speicher.txt")
        Catch ex As Exception
        End Try

        Application.DoEvents()
        System.IO.File.AppendAllText(filenameSpeicher, TextBox1.Text)
    End Sub
    Public Sub abspeichern()

        Dim filename As String = "items.txt"

        Try
            System.IO.File.Delete("items.txt")
        Catch ex As Exception
        End Try

        Application.DoEvents()


        For i As Integer = 0 To ListBox1.Items.Count - 1

            ' Each item ends in CRLF, which backup later splits on.
            System.IO.File.AppendAllText(filename, ListBox1.Items.Item(i).ToString & vbCrLf)

        Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        backup()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' If items.txt is missing or unreadable, the exception is swallowed and the list stays
            ' empty.
            For Each line As String In System.IO.File.ReadLines("items.txt")
                ListBox1.Items.Add(line)
            Next
        Catch ex As Exception
        End Try

        Try
            ' speicher.txt is written without line breaks, so this normally yields one segment;
            ' the loop leaves the last one in TextBox1.
            Dim strings() As String = System.IO.File.ReadAllText("speicher.txt").Split(vbCr)

            For Each line As String In strings
                TextBox1.Text = line
            Next
        Catch ex As Exception
        End Try


        Try
            Dim lines() As String = System.IO.File.ReadAllLines("config.txt")
            Dim lineIndex As Integer = 0

            For Each line As String In lines
                Dim strings() As String = line.Split(vbCr)
                If lineIndex = 0 Then cb_loeschen.Checked = CBool(strings(0))
                If lineIndex = 1 Then nud_tage.Value = CInt(strings(0))
                ' Changing this value fires NumericUpDown1_ValueChanged, which sets
                ' Timer1.Interval before the Start below.
                If lineIndex = 2 Then NumericUpDown1.Value = CInt(strings(0))
                lineIndex += 1
            Next
        Catch ex As Exception
        End Try

        Application.DoEvents()
        ' The first backup runs one interval after startup, not at load.
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        backup()
        altesloeschen()
    End Sub

    Sub backup()
        '########################################################################### Check auf das Laufwerk
        Dim drive As String = ""
        Try
            ' Missing speicher.txt ends the backup here. Only the last space-separated part is
            ' kept, and it serves as a non-empty check: an empty file gives drive = "".
            Dim driveParts() As String = System.IO.File.ReadAllText("speicher.txt").Split(" ")
            For Each part As String In driveParts
                drive = part
            Next
        Catch ex As Exception
            Exit Sub
        End Try

        '########################################################################### Check auf den Ordner
        Dim targetFolder As String = ""
        ' A backslash is appended to the last CR segment, so "D:\Sich" becomes "D:\Sich\".
        ' targetFolder is therefore never "", and only drive can trigger the exit below.
        Dim folderParts() As String = System.IO.File.ReadAllText("speicher.txt").Split(vbCr)
        For Each part As String In folderParts
            targetFolder = part & "\"
        Next

        If drive = "" Or targetFolder = "" Then
            Exit Sub
        End If

        '#######################################################################################################
        ' Backup durchführen 
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        cb_fehler.Items.Clear()
        cb_fehler.Text = "Keine"
        ' There is no zero padding: day 5, month 3, hour 14 and minute 7 give "5.3.<year>_14-7".
        ' Runs within the same minute share this stamp.
        Dim jetzt As String = Now.Day & "." & Now.Month & "." & Now.Year & "_" & Now.Hour & "-" & Now.Minute
        Dim vergebeneNamen As New List(Of String)
        Try
            Dim lines() As String = System.IO.File.ReadAllText("items.txt").Split(vbCr)
            For Each line As String In lines

                ' Split on CR leaves the LF of each CRLF at the start of the next segment; that LF
                ' is removed here, and blank lines are skipped.
                line = Trim(Replace(line, Chr(10), ""))

                If Not line = "" Then
                    Try
                        '-- Instanziiere ein neues ZipFile
                        Using zip As New Ionic.Zip.ZipFile

                            ' Übergabe der Enumeration
                            zip.UseZip64WhenSaving = CType(-1, Ionic.Zip.Zip64Option)

                            '-- Name Zip-Datei
                            Dim zipfile As String = targetFolder & System.IO.Path.GetFileName(line) & "_" & jetzt & "_.zip"
                            ' A further folder of the same name gets a number, so it does not overwrite the first.
                            If vergebeneNamen.Contains(zipfile, StringComparer.OrdinalIgnoreCase) Then zipfile = targetFolder & System.IO.Path.GetFileName(line) & "_" & jetzt & "_" & vergebeneNamen.Count & ".zip"
                            ' Names are checked only within this run. Two sources both ending in
                            ' "Docs" give "Docs_<stamp>_.zip" first, then "Docs_<stamp>_1.zip",
                            ' since Count is 1 at that point.
                            vergebeneNamen.Add(zipfile)
                            lbl_aktuell.Text = line
                            Application.DoEvents()

                            '-- Lege Optionne für ZipFile()
                            zip.ZipErrorAction = Ionic.Zip.ZipErrorAction.Skip
                            ' Temporary archive data goes to the application folder rather than
                            ' the system temp folder.
                            zip.TempFileFolder = System.AppDomain.CurrentDomain.BaseDirectory

                            '-- Füge Verzeichnis im Dateisystem ein
                            zip.AddDirectory(line)

                            '-- Lege das Zip-Archiv an
                            zip.Save(zipfile)

                        End Using

                    Catch ex As Exception
                        ' A failed folder is listed in cb_fehler and logged to a file named with
                        ' the run's stamp, and the loop moves on to the next folder.
                        cb_fehler.Items.Add(line)
                        cb_fehler.Text = line

                        Dim logWriter As System.IO.StreamWriter
                        logWriter = My.Computer.FileSystem.OpenTextFileWriter("Fehler_Logdatei_" & jetzt & ".txt", True)
                        logWriter.WriteLine("Fehler beim Sichern von: " & line & vbCrLf & "#######################" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf)
                        logWriter.Close()

                    End Try

                    ' This is updated after every folder, including failed ones.
                    lbl_letzteSicherung.Text = Now.ToLongDateString & " " & Now.ToLongTimeString
                    Application.DoEvents()
                End If

            Next

        Catch ex As Exception
            lbl_aktuell.Text = "zur Zeit keine Sicherung"
            Dim logWriter As System.IO.StreamWriter
            logWriter = My.Computer.FileSystem.OpenTextFileWriter("Fehler_Logdatei_" & jetzt & ".txt", True)
            ' Here Text is the form's own caption, because no source folder is known when
            ' items.txt itself cannot be read.
            logWriter.WriteLine("Fehler beim Sichern von: " & Text & vbCrLf & "#######################" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf)
            logWriter.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        lbl_aktuell.Text = "zur Zeit keine Sicherung"
        Me.Cursor = Cursors.Default
        lbl_letzteSicherung.Text = Now.ToLongDateString & " " & Now.ToLongTimeString
    End Sub

    Sub altesloeschen()
        If cb_loeschen.Checked = True Then
            Dim targetFolder As String = ""
            ' Without speicher.txt no target folder was chosen, so there is nothing to delete.
            If Not System.IO.File.Exists("speicher.txt") Then Exit Sub
            Dim folderParts() As String = System.IO.File.ReadAllText("speicher.txt").Split(vbCr)
            For Each part As String In folderParts
                targetFolder = part & "\"
            Next
            ' An empty target would leave a lone backslash, the drive's root; a missing target holds nothing.
            If targetFolder = "\" Or Not System.IO.Directory.Exists(targetFolder) Then Exit Sub

            ' Only top-level files in the target are examined, whatever their type, not just the
            ' archives.
            Dim filePaths As String() = System.IO.Directory.GetFiles(targetFolder)
            For Each filePath As String In filePaths
                Dim fi As New System.IO.FileInfo(filePath)
                Try
                    ' With nud_tage at 7, every file created more than seven days before now is
                    ' deleted; a file that cannot be deleted is skipped silently.
                    If fi.CreationTime < System.DateTime.Now.AddDays(-nud_tage.Value) Then
                        fi.Delete()
                    End If

                Catch ex As Exception

                End Try

            Next

        End If
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Either a click or a double click on the tray icon restores the window.
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

        ' Hours are converted to milliseconds, so 2 becomes 2 × 1000 × 60 × 60 = 7,200,000.
        Timer1.Interval = NumericUpDown1.Value * 1000 * 60 * 60
        Timer1.Stop()
        ' Stopping and starting restarts the countdown from now with the new interval.
        Timer1.Start()


    End Sub

    Sub einstellungenspeichern()
        Dim filename As String = "config.txt"

        Try
            System.IO.File.Delete("config.txt")
        Catch ex As Exception
        End Try

        Application.DoEvents()
        Try
            ' Booleans are written as "True" or "False", which CBool in Form1_Load reads back. The
            ' three values end up on three CRLF-separated lines.
            System.IO.File.AppendAllText(filename, cb_loeschen.Checked.ToString)
            System.IO.File.AppendAllText(filename, vbCrLf)
            System.IO.File.AppendAllText(filename, nud_tage.Value.ToString)
            System.IO.File.AppendAllText(filename, vbCrLf)
            System.IO.File.AppendAllText(filename, NumericUpDown1.Value.ToString)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub cb_loeschen_Click(sender As Object, e As EventArgs) Handles cb_loeschen.Click
        einstellungenspeichern()
    End Sub

    ''' <summary>
    ''' Only mouse changes are saved here; keyboard edits to the days are saved when the form
    ''' closes.
    ''' </summary>
    Private Sub nud_tage_MouseUp(sender As Object, e As MouseEventArgs) Handles nud_tage.MouseUp
        einstellungenspeichern()
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        einstellungenspeichern()
    End Sub


End Class
