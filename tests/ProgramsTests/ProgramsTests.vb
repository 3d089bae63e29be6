Imports System.Diagnostics
Imports System.IO
Imports System.Security.Cryptography
Imports Xunit

' Each test starts the built programs as a user does, in a folder of its own that is also HOME,
' and closes their message boxes by window title.
Public Class ProgramsTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(dir, "Desktop"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    Private Function PathOf(name As String) As String
        Return Path.Combine(dir, name)
    End Function

    Private Function QuotedPathOf(name As String) As String
        Return """" & PathOf(name) & """"
    End Function

    Private Function Start(file As String, args As String) As Process
        Dim info As New ProcessStartInfo(file, args)
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        info.EnvironmentVariables("HOME") = dir
        Return Process.Start(info)
    End Function

    ' Runs a program of the build folder and finishes it.
    Private Function Run(exe As String, args As String, ParamArray boxes As String()) As String
        Return Finish(Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe) & """ " & args), boxes)
    End Function

    ' Closes one message box for each title, in order, and gives back what the program wrote to
    ' the console.
    Private Function Finish(program As Process, boxes As String()) As String
        Dim output = program.StandardOutput.ReadToEndAsync()
        For Each title In boxes
            Dim closer = Start("timeout", "60 xdotool search --sync --name ""^" & title & "$"" key --window %1 Return")
            closer.WaitForExit()
            Assert.True(closer.ExitCode = 0, "no message box " & title)
        Next
        Assert.True(program.WaitForExit(60000))
        Return output.Result
    End Function

    Private Function MakeFile(name As String, size As Integer) As Byte()
        Dim data(size - 1) As Byte
        Dim random As New Random(size)
        random.NextBytes(data)
        File.WriteAllBytes(PathOf(name), data)
        Return data
    End Function

    ' Splits a made 100,001-byte data.bin into parts of 25,000 bytes and removes it.
    Private Function SplitData() As Byte()
        Dim data = MakeFile("data.bin", 100001)
        Run("autosplit.exe", QuotedPathOf("data.bin") & " 25000 10000 True", "Done!")
        File.Delete(PathOf("data.bin"))
        Return data
    End Function

    ' The four-argument form that EZSplit starts; the digest is the console's last line.
    Private Function Digest(file As String, alg As String, ParamArray boxes As String()) As String
        Return Run("hasher.exe", QuotedPathOf(file) & " """ & alg & """ """" "" """, boxes).Split(ChrW(10)).Last()
    End Function

    Private Function Expected(alg As String, data As Byte()) As String
        Return BitConverter.ToString(HashAlgorithm.Create(alg).ComputeHash(data)).Replace("-", "").ToLower()
    End Function

    <Fact>
    Public Sub AutosplitWritesPartsBatchFileAndJoiner()
        Dim data = SplitData()
        Dim parts = Enumerable.Range(0, 5).Select(Function(i) File.ReadAllBytes(PathOf("data.bin." & i))).ToArray()
        Assert.Equal({25000, 25000, 25000, 25000, 1}, parts.Select(Function(part) part.Length))
        Assert.Equal(data, parts.SelectMany(Function(part) part))
        Assert.False(File.Exists(PathOf("data.bin.5")))
        Assert.Equal("autojoin.exe ""data.bin.0"" 10000", File.ReadAllText(PathOf("Run me to rebuild data.bin.bat")).TrimEnd())
        Assert.True(File.Exists(PathOf("AutoJoin.exe")))
    End Sub

    <Fact>
    Public Sub AutosplitLeavesNoEmptyLastPartAndRefusesOver500Parts()
        MakeFile("even.bin", 100000)
        Run("autosplit.exe", QuotedPathOf("even.bin") & " 25000 10000 False", "Done!")
        Assert.Equal(25000, New FileInfo(PathOf("even.bin.3")).Length)
        Assert.False(File.Exists(PathOf("even.bin.4")))
        MakeFile("many.bin", 100001)
        Run("autosplit.exe", QuotedPathOf("many.bin") & " 100", "autosplit")
        Assert.False(File.Exists(PathOf("many.bin.0")))
    End Sub

    <Fact>
    Public Sub AutojoinRebuildsTheSplitFile()
        Dim data = SplitData()
        Run("autojoin.exe", QuotedPathOf("data.bin.0") & " 10000", "Done!")
        Assert.Equal(data, File.ReadAllBytes(PathOf("data.bin")))
    End Sub

    <Fact>
    Public Sub AutojoinWithoutBufferLengthUsesTheDefault()
        Dim data = SplitData()
        Run("autojoin.exe", QuotedPathOf("data.bin.0"), "Done!")
        Assert.Equal(data, File.ReadAllBytes(PathOf("data.bin")))
    End Sub

    <Fact>
    Public Sub HasherGivesTheDigestOfDotNetsOwnClass()
        Dim data = MakeFile("data.bin", 100001)
        For Each alg In {"MD5", "SHA1", "SHA256", "SHA384", "SHA512", "RIPEMD160"}
            Assert.Equal(Expected(alg, data), Digest("data.bin", alg))
        Next
    End Sub

    ' Runs as root: hasher runs as nobody, who may only read the file and the copy of hasher.
    <Fact>
    Public Sub HasherHashesAFileTheUserMayOnlyRead()
        Dim data = MakeFile("data.bin", 100001)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hasher.exe"), PathOf("hasher.exe"))
        Dim program = Start("setpriv", "--reuid=nobody --regid=nogroup --clear-groups mono " & QuotedPathOf("hasher.exe") & " " & QuotedPathOf("data.bin"))
        Assert.Equal(Expected("MD5", data), Finish(program, {"hasher"}).Split(ChrW(10)).Last())
    End Sub

    <Fact>
    Public Sub HasherHashesAPartSetFallsBackToMD5AndReportsMissingFiles()
        Dim data = SplitData()
        Assert.Equal(Expected("SHA1", data), Digest("data.bin.0", "SHA1"))
        Assert.Equal(Expected("MD5", data), Digest("data.bin.0", "CRC32", "hasher"))
        Assert.Equal("", Digest("none.bin.0", "MD5", "hasher"))
        ' A missing first file ends the comparison: the second file is not hashed in its place.
        Assert.Equal("", Run("hasher.exe", QuotedPathOf("none.bin") & " MD5 " & QuotedPathOf("data.bin.0") & " "" """, "hasher").Split(ChrW(10)).Last())
    End Sub
End Class
