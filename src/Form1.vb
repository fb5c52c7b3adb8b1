''' <summary>
''' Merges a mod archive into a game jar. The user picks the mod zip into TextBox1 and the jar into
''' TextBox2. Button3 checks that both are zip files, then extracts the mod and then the jar into
''' the fixed folder C:\Minecraft Mods. It then deletes META-INF from that folder and zips the
''' folder back over the jar path. The progress-bar helpers report each stage.
''' </summary>
Public Class Form1
    

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.MainIcon
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The chosen path is only stored here; it is not tested as a zip until Button3 runs.
        If OpenFileMod.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = OpenFileMod.FileName
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TextBox2.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Both paths are checked before anything is extracted, so a bad second file leaves the
        ' staging folder unchanged.
        If Not Ionic.Zip.ZipFile.IsZipFile(TextBox1.Text) Then
            MsgBox("The File " & TextBox1.Text & " is not a zip file", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Not Zip File")
            EndProgBar()
            Exit Sub
        End If
        ProgBar(50)
        If Not Ionic.Zip.ZipFile.IsZipFile(TextBox2.Text) Then
            MsgBox("The File " & TextBox2.Text & " is not a zip file", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Not Zip File")
            EndProgBar()
            Exit Sub
        End If

        ProgBar(100)
        EndProgBar()
        'Start Unzip Process
        Using ModZip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(TextBox1.Text)
            Dim entry As Ionic.Zip.ZipEntry
            For Each entry In ModZip
                ' Mod entries are extracted first and overwrite silently, replacing any copy left
                ' in the staging folder.
                entry.Extract("C:\Minecraft Mods", Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                ProgBarIncrease(5)
            Next
        End Using
        ' The bar jumps to the fixed stage value 33, whatever the per-entry increments reached.
        ProgBar(33)
        Using GameJar As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(TextBox2.Text)
            Dim entry As Ionic.Zip.ZipEntry
            For Each entry In GameJar
                ' Jar entries never overwrite, so where the mod and the jar share a path, the
                ' mod's file is kept. Swapping the two loops would let the jar's files win.
                entry.Extract("C:\Minecraft Mods", Ionic.Zip.ExtractExistingFileAction.DoNotOverwrite)
                ProgBarIncrease(1)
            Next
        End Using
        ProgBar(66)
        Dim metaInf = IO.Path.Combine("C:\Minecraft Mods", "META-INF")
        If My.Computer.FileSystem.DirectoryExists(metaInf) Then
            ' META-INF comes from the extracted jar and is removed before repacking.
            My.Computer.FileSystem.DeleteDirectory(metaInf, FileIO.DeleteDirectoryOption.DeleteAllContents)
            MsgBox("You have never installed a mod before. As of this the first install will take longer as we have to delete 'META-INF' from 'minecraft.jar'.", MsgBoxStyle.Information, "'META-INF' Found")
        End If

        Using Main As New Ionic.Zip.ZipFile
            Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = _
            My.Computer.FileSystem.GetFiles("C:\Minecraft Mods")
            For Each foundFile As String In files
                foundFile = "C:\Minecraft Mods" & foundFile
            Next
            Dim folders As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = _
    My.Computer.FileSystem.GetDirectories("C:\Minecraft Mods")
            For Each foundFolder As String In folders
                foundFolder = "C:\Minecraft Mods" & foundFolder
            Next
            ' Top-level files go to the archive root through the empty directory name, while each
            ' folder below is added under its own name.
            Main.AddFiles(files, "")
            For Each foundFolder As String In folders
                Main.AddDirectory(foundFolder, IO.Path.GetFileName(foundFolder))
            Next
            ' The result is written over the jar path read above. The reader's Using block has
            ' already closed by this point.
            Main.Save(TextBox2.Text)

        End Using
        ProgBar(100)
        MsgBox("Mod(s) installed sussefully. Please start minecraft to see if your mod works", MsgBoxStyle.Information, "SUCCESS")
        EndProgBar()
    End Sub

    Private Sub EndProgBar()
        ProgressBar1.Value = 0
    End Sub
    Public Sub ProgBar(ByVal percent As Integer)
        ' Zero is routed to EndProgBar. Other values are set directly, so they must lie between
        ' the bar's Minimum and Maximum.
        If percent = 0 Then
            EndProgBar()
        Else
            ProgressBar1.Value = percent
        End If
    End Sub
    Public Sub ProgBarIncrease(ByVal percent As Integer)
        ' The sum is clamped to Maximum: at 98 with a Maximum of 100, adding 5 gives 100 rather
        ' than 103.
        ProgressBar1.Value = Math.Min(ProgressBar1.Maximum, ProgressBar1.Value + percent)
    End Sub

End Class
