Imports System.IO.Compression

''' <summary>DapZip run as its users run it: DapZip.ini in the working folder, then the program ends by itself.</summary>
Public Class DapZipTests
    Private Shared Sub RunDapZip(inst As Installation, work As String, ParamArray ini As String())
        File.WriteAllLines(Path.Combine(work, "DapZip.ini"), ini)
        ' DapZip gets no arguments and reads DapZip.ini from its working folder, work.
        Dim p = inst.Start("DapZip.exe", workDir:=work)
        Assert.True(p.WaitForExit(60000), "DapZip did not end by itself")
        ' Exit code 0 is expected even when an ini key is missing, so errors show only in
        ' DapZip.log.
        Assert.Equal(0, p.ExitCode)
    End Sub

    Private Shared Function MakeTree(root As String) As String
        Directory.CreateDirectory(Path.Combine(root, "sub", "deeper"))
        File.WriteAllText(Path.Combine(root, "a.txt"), "top file")
        File.WriteAllText(Path.Combine(root, "README"), "no extension")
        ' This file is 70000 bytes of (i*7) mod 251, for example i=36 gives 252 mod 251 = 1,
        ' placed two folders deep so nested relative paths get checked.
        File.WriteAllBytes(Path.Combine(root, "sub", "deeper", "data.bin"), Enumerable.Range(0, 70000).Select(Function(i) CByte((i * 7) Mod 251)).ToArray())
        File.WriteAllText(Path.Combine(root, "sub", "b.txt"), "sub file")
        Return root
    End Function

    Private Shared Sub AssertSameFiles(expected As String, actual As String)
        ' rel lists every file under a folder as its path after the folder prefix, sorted, for
        ' example "/sub/b.txt" on Linux; equal lists mean the same names in the same tree.
        Dim rel = Function(dir As String) Directory.GetFiles(dir, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(dir.Length)).OrderBy(Function(f) f).ToArray()
        Assert.Equal(rel(expected), rel(actual))
        For Each f In rel(expected)
            ' Plain concatenation rebuilds full paths because each relative path starts with the
            ' separator.
            Assert.Equal(File.ReadAllBytes(expected & f), File.ReadAllBytes(actual & f))
        Next
    End Sub

    <Fact>
    Public Sub ZipModeZeroZipsTheSourceTreeWithRelativePaths()
        Using inst As New Installation()
            Dim work = Directory.CreateDirectory(Path.Combine(inst.Folder, "work")).FullName
            Dim source = MakeTree(Path.Combine(work, "data", "source"))
            ' The temp folder exists before the run so the check at the end can require it to be
            ' empty.
            Directory.CreateDirectory(Path.Combine(work, "temp"))
            Dim zip = Path.Combine(work, "out.zip")
            ' SourceDir as the program's users write it: a Windows path, relative to the working folder
            RunDapZip(inst, work, "ZipMode=0", "SourceDir=data\source", "TempDir=" & Path.Combine(work, "temp"),
                      "ZipFileName=" & zip, "ExtractDir=" & Path.Combine(work, "unused"))

            Dim unzipped = Path.Combine(work, "check")
            ZipFile.ExtractToDirectory(zip, unzipped)
            AssertSameFiles(source, unzipped)
            Using archive = ZipFile.OpenRead(zip)
                ' Entry names use forward slashes and start below the source folder, so
                ' data/source is not part of any name.
                Assert.Contains("sub/deeper/data.bin", archive.Entries.Select(Function(e) e.FullName))
            End Using
            Assert.Empty(Directory.GetFiles(Path.Combine(work, "temp")))
        End Using
    End Sub

    <Fact>
    Public Sub OtherZipModeExtractsTheZipIntoExtractDir()
        Using inst As New Installation()
            Dim work = Directory.CreateDirectory(Path.Combine(inst.Folder, "work")).FullName
            Dim source = MakeTree(Path.Combine(work, "source"))
            Dim zip = Path.Combine(work, "in.zip")
            ' CreateFromDirectory stores paths relative to source, so an extraction that keeps
            ' entry paths reproduces the tree under target.
            ZipFile.CreateFromDirectory(source, zip)
            Dim target = Path.Combine(work, "extracted")
            RunDapZip(inst, work, "ZipMode=1", "SourceDir=" & source, "TempDir=" & work, "ZipFileName=" & zip, "ExtractDir=" & target)

            AssertSameFiles(source, target)
        End Using
    End Sub

    <Fact>
    Public Sub AMissingIniKeyIsLoggedAndNothingIsWritten()
        Using inst As New Installation()
            Dim work = Directory.CreateDirectory(Path.Combine(inst.Folder, "work")).FullName
            Dim source = MakeTree(Path.Combine(work, "source"))
            Dim zip = Path.Combine(work, "out.zip")
            ' The ini leaves out TempDir; the run still exits with 0, no zip is made, and
            ' DapZip.log in the working folder reports the missing key.
            RunDapZip(inst, work, "ZipMode=0", "SourceDir=" & source, "ZipFileName=" & zip, "ExtractDir=" & work)

            Assert.False(File.Exists(zip))
            Assert.Contains("No identifier found", File.ReadAllText(Path.Combine(work, "DapZip.log")))
        End Using
    End Sub
End Class
