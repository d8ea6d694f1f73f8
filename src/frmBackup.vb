' Backs up the data folder DIR_DATA_FOLDER into a zip archive or restores it from one, and the
' global VRACANJE_PODATAKA picks the mode: 0 for backup, 1 for restore. Load shows the matching
' path box. Button6 fills that box through a folder or file dialog, and Button1 runs ZIPUJ or
' VRATI. A restore unpacks into a temporary sibling folder and swaps it in only after extraction
' succeeds, using the recursive DeleteDirectory helper. After a backup or cancel, BACKUP_IZ
' decides whether only this form closes or the whole application ends.
Imports System.IO
Imports System.IO.Compression
Public Class frmBackup
    Private Sub frmBackup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TextBox4.Text = BACKUP_DIR

        ' Any nonzero value shows restore mode here, but Button1 only acts on 0 or 1.
        If VRACANJE_PODATAKA = 0 Then
            TextBox4.Visible = True
            TextBox5.Visible = False
            Label5.Text = "Putanja fascikle u koju želite da spremite rezervnu kopiju baza podataka"
        Else
            Button1.Text = "Vrati"
            TextBox4.Visible = False
            TextBox5.Visible = True
            Label5.Text = "Putanja datoteke rezervne kopije baza podataka"
        End If

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        If VRACANJE_PODATAKA = 0 Then
            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                TextBox4.Text = FolderBrowserDialog1.SelectedPath
            End If

        End If
        If VRACANJE_PODATAKA = 1 Then

            OpenFileDialog1.Title = "Odredjivanje datoteke rezervne kopije"
            OpenFileDialog1.Filter = "Rezervna kopija (*.zip)|*.zip"
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.FilterIndex = 1
            ' TextBox4 still holds BACKUP_DIR in restore mode, though it is hidden, so the file
            ' dialog opens in the backup folder.
            OpenFileDialog1.InitialDirectory = TextBox4.Text
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                TextBox5.Text = OpenFileDialog1.FileName
            Else
                Exit Sub
            End If

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If VRACANJE_PODATAKA = 0 Then ZIPUJ()
        If VRACANJE_PODATAKA = 1 Then VRATI()

    End Sub
    Private Sub ZIPUJ()



        If Not System.IO.Directory.Exists(TextBox4.Text) Then
            MsgBox("Fascikla koja je odredjena za smještaj rezervne kopije nije dostupna." & vbCrLf & vbCrLf & "Provjerite:" & vbCrLf & vbCrLf & "1. Da li je fascikla kreirana i da li je dobro podešena." & vbCrLf & "2. Da li je izmjenljivi disk priključen ako se fascikla nalazi na izmjenljivom disku (USB stiku)" & vbCrLf & "3. Da li postoji veza sa serverom ili računarom ako se fascikla nalazi na serveru ili drugom računaru")

            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        ' With value 1, every backup reuses one fixed name, and the old file is removed first
        ' because CreateFromDirectory fails when the target already exists. Otherwise each backup
        ' gets a timestamped name and older ones are kept.
        If BACKUP_BRISI_PRETHODNO = 1 Then
            If FILEEXIST(TextBox4.Text & "\quaviria_kopija.zip", TextBox4.Text) <> 0 Then Kill((TextBox4.Text & "\quaviria_kopija.zip"))
            ZipFile.CreateFromDirectory(DIR_DATA_FOLDER, TextBox4.Text & "\quaviria_kopija.zip")
        Else
            Dim dd As String
            ' The name has the pattern quaviria_kopija_dd_MM_yyyy_HH_mm_ss.zip, so two backups made
            ' within the same second get the same name and the second one fails.
            dd = TextBox4.Text & "\quaviria_kopija_" & Format(Date.Now, "dd_MM_yyyy") & TimeOfDay.ToString("_HH_mm_ss") & ".zip"
            ZipFile.CreateFromDirectory(DIR_DATA_FOLDER, dd)
        End If

        Me.Cursor = Cursors.Default
        MsgBox("Izrada rezervne kopije je završena")
        ' "GLAVNA" only closes this form; any other value ends the whole application through End.
        If BACKUP_IZ = "GLAVNA" Then
            Me.Close()
        Else
            End
        End If

    End Sub
    Private Sub VRATI()
        If TextBox5.Text = "" Then
            MsgBox("Odredite datoteku rezervne kopije baza podataka")
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor

        ' ExtractToDirectory does not overwrite existing files, so the archive is unpacked into a
        ' separate folder first and the data folder is removed completely only after that succeeds.
        Dim tmp As String = DIR_DATA_FOLDER.TrimEnd("\"c) & "_vracanje"
        ' Trimming the trailing backslash puts tmp beside the data folder, e.g. C:\data\ gives
        ' C:\data_vracanje rather than a folder inside C:\data that the later delete would remove.
        Try
            ' Clears a temporary folder left behind by an earlier failed restore before extracting
            ' again.
            DeleteDirectory(tmp)
            ZipFile.ExtractToDirectory(TextBox5.Text, tmp)
        Catch ex As Exception
            ' Errors during cleanup are swallowed so that the message still reports the original
            ' extraction error.
            Try
                DeleteDirectory(tmp)
            Catch
            End Try
            Me.Cursor = Cursors.Default
            MsgBox("Vraćanje podataka nije uspjelo:" & vbCrLf & vbCrLf & ex.Message)
            Exit Sub
        End Try
        ' The old data is deleted only here, after the archive has unpacked fully. The move target
        ' is trimmed so the folder name matches the one tmp was built from.
        DeleteDirectory(DIR_DATA_FOLDER)
        Directory.Move(tmp, DIR_DATA_FOLDER.TrimEnd("\"c))
        Me.Cursor = Cursors.Default
        MsgBox("Vraćanje podataka je završeno")
        Me.Close()
        LOADPROGRAM()

    End Sub
    ''' <summary>
    ''' Files are deleted before recursing into subfolders, so the non-recursive Directory.Delete
    ''' finds the folder empty. A path that does not exist is ignored.
    ''' </summary>
    Private Sub DeleteDirectory(ByVal path As String)
        If Directory.Exists(path) Then
            'Delete all files from the Directory
            For Each File_Name As String In Directory.GetFiles(path)
                File.Delete(File_Name)
            Next
            'Delete all child Directories
            For Each subDirectory As String In Directory.GetDirectories(path)
                DeleteDirectory(subDirectory)
            Next
            'Delete a Directory
            Directory.Delete(path)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If BACKUP_IZ = "GLAVNA" Then
            Me.Close()
        Else
            End

        End If

    End Sub

End Class
