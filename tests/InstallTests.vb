Imports System.IO
Imports System.Text
Imports Ionic.Zip
Imports Xunit

' Each test runs in its own temporary current directory, where the install's working folder lands.
Public Class InstallTests
    Implements IDisposable

    ''' <summary>
    ''' The current directory is process-wide, so it is saved here and restored in Dispose before
    ''' Dir is deleted.
    ''' </summary>
    Private ReadOnly Before As String = Directory.GetCurrentDirectory()
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Jar As String = Path.Combine(Dir, "minecraft.jar")
    Private ReadOnly ModZip As String = Path.Combine(Dir, "mod.zip")

    Public Sub New()
        Directory.SetCurrentDirectory(Dir)
        ' The two archives overlap in a.class and net/n.class. b.class and the manifest are only
        ' in the jar, and c.class is only in the mod.
        Save(Jar, "a.class", "jar a", "b.class", "jar b", "net/n.class", "jar n", "META-INF/MANIFEST.MF", "manifest")
        Save(ModZip, "a.class", "mod a", "c.class", "mod c", "net/n.class", "mod n")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(Before)
        Directory.Delete(Dir, True)
    End Sub

    Private Shared Sub Save(file As String, ParamArray nameAndText As String())
        Using zip As New ZipFile
            ' Arguments come in name and text pairs; an odd count makes nameAndText(i + 1) run
            ' past the end.
            For i = 0 To nameAndText.Length - 1 Step 2
                zip.AddEntry(nameAndText(i), Encoding.ASCII.GetBytes(nameAndText(i + 1)))
            Next
            zip.Save(file)
        End Using
    End Sub

    Private Function JarFiles() As Dictionary(Of String, String)
        Using zip = ZipFile.Read(Jar)
            ' Directory entries are skipped, so only file names map to their ASCII contents, which
            ' matches the shape of Installed.
            Return zip.Entries.Where(Function(e) Not e.IsDirectory).ToDictionary(
                Function(e) e.FileName,
                Function(e)
                    Using s As New MemoryStream
                        e.Extract(s)
                        Return Encoding.ASCII.GetString(s.ToArray())
                    End Using
                End Function)
        End Using
    End Function

    ' Presses Install with the two boxes filled, answering each message; returns the messages' captions.
    Private Function Install(modFile As String) As List(Of String)
        Using form As New Form1
            form.Show()
            form.TextBox1.Text = modFile
            form.TextBox2.Text = Jar
            Using answers As New Answer(form)
                form.Button3.PerformClick()
                ' After the click returns, the progress bar is expected to be back at zero.
                Assert.Equal(0, form.ProgressBar1.Value)
                Return answers.Captions
            End Using
        End Using
    End Function

    ''' <summary>
    ''' This is the expected jar after an install. The mod's files win where names clash (a.class,
    ''' net/n.class), b.class stays, c.class is added and META-INF is gone.
    ''' </summary>
    Private ReadOnly Installed As New Dictionary(Of String, String) From {
        {"a.class", "mod a"}, {"b.class", "jar b"}, {"c.class", "mod c"}, {"net/n.class", "mod n"}}

    <Fact>
    Public Sub InstallPutsTheModIntoTheJarWithoutMetaInf()
        Assert.Equal({"'META-INF' Found", "SUCCESS"}, Install(ModZip))
        Assert.Equal(Installed.OrderBy(Function(p) p.Key), JarFiles().OrderBy(Function(p) p.Key))
    End Sub

    <Fact>
    Public Sub SecondInstallKeepsTheModsBytes()
        Install(ModZip)
        ' The first install already removed META-INF, so the second only reports success and
        ' leaves the same contents.
        Assert.Equal({"SUCCESS"}, Install(ModZip))
        Assert.Equal(Installed.OrderBy(Function(p) p.Key), JarFiles().OrderBy(Function(p) p.Key))
    End Sub

    <Fact>
    Public Sub TextFileAsModChangesNothing()
        Dim text = Path.Combine(Dir, "mod.txt")
        File.WriteAllText(text, "not a zip")
        Dim jarBytes = File.ReadAllBytes(Jar)
        Assert.Equal({"Not Zip File"}, Install(text))
        ' A file that is not a zip must stop the install before any mods folder is made or the jar
        ' is rewritten, and the jar is checked byte for byte.
        Assert.False(Directory.Exists("C:\Minecraft Mods"))
        Assert.Equal(jarBytes, File.ReadAllBytes(Jar))
    End Sub
End Class
