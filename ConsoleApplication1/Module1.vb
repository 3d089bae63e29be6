' Computes a hex digest of one file, or of numbered split parts read as one stream, and shows it
' in a message box or writes it to a file on the desktop. Main hashes the first command-line path
' and, when the third argument is longer than one character, hashes that path as well, so hash can
' compare the two digests through the shared first and firsthash fields. A background worker flips
' pause on each "p" keypress, and a timer advances t; progress reads both. Data flows in
' 50,000,000-byte slices through TransformBlock, and the last part's final slice goes through
' TransformFinalBlock.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.ComponentModel

Module Module1
    Private WithEvents Timer1 As New System.Timers.Timer
    ''' <summary>
    ''' Approximate elapsed seconds, raised by 0.1 on each 100 ms tick. It is never reset, so the
    ''' time reported after a second hash includes the first one.
    ''' </summary>
    Dim t As Double = 0
    Dim pause As Boolean = False
    ''' <summary>
    ''' The first hash call stores its digest in firsthash and clears this flag, so the second call
    ''' compares against that digest instead of only reporting its own.
    ''' </summary>
    Dim first As Boolean = True
    Dim firsthash As String
    Dim WithEvents bw As New BackgroundWorker
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Elapsed
        t = t + 0.1
    End Sub

    ''' <summary>
    ''' Percent is done/total scaled by 100, so 100,000,000 of 400,000,000 bytes shows 25%. The
    ''' speed in the title divides bytes by 1,048,576 and then by t.
    ''' </summary>
    Private Sub progress(ByVal done As Long, ByVal total As Long)
        Console.Clear()
        Console.WriteLine("Calculating hash(es), please wait... " & Math.Round((done / total) * 100, 0) & "%")
        Console.Title = Math.Round(done / 1048576 / t, 2) & " MB/s " & Math.Round((done / total) * 100, 2) & "%"
        ' Blocks the hashing thread while pause is set, checking every 100 ms, so no more slices
        ' are read until "p" is pressed again.
        While True
            If pause = False Then Exit While
            Thread.Sleep(100)
        End While
    End Sub


    ''' <summary>
    ''' Runs on the worker thread for the rest of the process, and only a lowercase "p" has any
    ''' effect.
    ''' </summary>
    Private Sub bw_doWork() Handles bw.DoWork
        While True
            Dim s As String = Console.ReadKey.KeyChar
            If s = "p" Then
                If pause = True Then
                    pause = False
                Else
                    pause = True
                End If
            End If
        End While
    End Sub

    Public Sub hash(ByVal path As String)
        ' The IsBusy check keeps the second hash call from starting the worker again while it is
        ' still looping.
        If bw.IsBusy = False Then bw.RunWorkerAsync()
        Timer1.Interval = 100
        Timer1.Start()
        Dim parts(0) As String
        Dim totalLength As Long
        Dim sliceLength As Long = 50000000
        Dim outputBuffer() As Byte
        Dim digest() As Byte
        Dim br As BinaryReader
        Dim chunkCount As Long
        Dim endings(0) As Integer
        ' Keeps everything up to and including the last dot, so "data.bin.0" gives "data.bin." and
        ' the parts are "data.bin.0", "data.bin.1" and so on.
        Dim baseName As String = Mid(path, 1, path.LastIndexOf(".") + 1)
        Dim i As Integer
        Dim doneLength As Long = 0
        Dim alg As String
        Dim hashprov As Object
        Dim e As Exception
        ' Collects consecutive part indices from 0 up to 1000 and stops at the first gap. A
        ' missing part 0 ends the program.
        If Right(path, 2) = ".0" Then
            For i = 0 To 1000
                If File.Exists(baseName & i) = True Then
                    ReDim Preserve parts(i)
                    parts(i) = baseName & i
                    totalLength = totalLength + FileLen(baseName & i)
                ElseIf i = 0 Then
                    MsgBox("File not found.")
                    End
                Else
                    Exit For
                End If
            Next
        Else
            parts(0) = path
            Try
                totalLength = FileLen(path)
            Catch e
                MsgBox(e.Message)
                End
            End Try
        End If
        ' UCase makes the algorithm name case-insensitive, and MD5 is used when no second argument
        ' is given.
        If My.Application.CommandLineArgs.Count > 1 Then alg = UCase(My.Application.CommandLineArgs(1)) Else alg = "MD5"

        ' If a provider constructor throws, hash returns without producing any output.
        Try
Select Case alg
Case "MD5"
           hashprov = New MD5CryptoServiceProvider
Case "SHA1"
    hashprov = New SHA1CryptoServiceProvider
Case "SHA256"
    hashprov = New SHA256CryptoServiceProvider
Case "SHA384"
    hashprov = New SHA384CryptoServiceProvider
Case "SHA512"
    hashprov = New SHA512CryptoServiceProvider
Case "RIPEMD160"
    hashprov = New RIPEMD160Managed
Case Else
    MsgBox("Hashing option " & My.Application.CommandLineArgs(1) & " not recognized, hashing with MD5.")
    hashprov = New MD5CryptoServiceProvider
End Select
        Catch ex As Exception
            MsgBox(ex.Message & " Please try MD5 or SHA1 instead.")
            Exit Sub
        End Try
        ' ReDim sets the upper bound, so this TransformBlock output buffer holds sliceLength + 1
        ' bytes, enough for a full slice.
        ReDim outputBuffer(sliceLength)
        ' Every part except the last is fully fed with TransformBlock, so only the last part
        ' supplies the slice that closes the hash.
        For i = 0 To UBound(parts) - 1
            Dim fs As New IO.FileStream(parts(i), FileMode.Open, FileAccess.Read)
            br = New BinaryReader(fs)
            ' Dividing and converting to Long rounds to the nearest whole number. For 180,000,000
            ' bytes, 3.6 becomes 4, so the loop makes five reads: 50M, 50M, 50M, 30M and 0 bytes.
            chunkCount = fs.Length / sliceLength
            For chunk = 0 To chunkCount
                Dim byteSlice() As Byte = br.ReadBytes(sliceLength)
                hashprov.TransformBlock(byteSlice, 0, byteSlice.Length, outputBuffer, 0)
                doneLength = doneLength + byteSlice.Length
                progress(doneLength, totalLength)
            Next
            br.Close()
            fs.Close()
        Next
        Dim fs2 As New IO.FileStream(parts(UBound(parts)), FileMode.Open, FileAccess.Read)
        br = New BinaryReader(fs2)
        ' Here chunkCount slices are read and the rest goes to TransformFinalBlock. For
        ' 120,000,000 bytes, 2.4 becomes 2, so 50M and 50M are read and the final read gets 20M.
        ' For 130,000,000 bytes, 2.6 becomes 3, so the final read gets 0 bytes.
        chunkCount = fs2.Length / sliceLength
        For chunk = 0 To chunkCount - 1
            Dim byteSlice() As Byte = br.ReadBytes(sliceLength)
            hashprov.TransformBlock(byteSlice, 0, byteSlice.Length, outputBuffer, 0)
            doneLength = doneLength + byteSlice.Length
            progress(doneLength, totalLength)
        Next
        Dim byteSliceFinal() As Byte = br.ReadBytes(sliceLength)
        hashprov.TransformFinalBlock(byteSliceFinal, 0, byteSliceFinal.Length)
        ' Passing 1 of 1 forces the display to 100% once the hash is final.
        progress(1, 1)
        br.Close()
        fs2.Close()
        digest = hashprov.Hash
        Dim sBuilder As New System.Text.StringBuilder()

        ' Loop through each byte of the hashed data  
        ' and format each one as a hexadecimal string. 
        Dim i2 As Integer
        ' Each digest byte becomes two lowercase hex digits, so a 16-byte MD5 gives 32 characters.
        For i2 = 0 To digest.Length - 1
            sBuilder.Append(digest(i2).ToString("x2"))
        Next i2
        Console.Write(sBuilder.ToString())
        Dim resultFile As String
        ' Uses the second file name when the first already exists, so two results written in one
        ' run do not collide.
        If File.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & "temp12321deleteme.txt") Then resultFile = My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & "temp12322deleteme.txt" Else resultFile = My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & "temp12321deleteme.txt"
        ' With more than three arguments, the hash goes to the result file and no message box is
        ' shown.
        If My.Application.CommandLineArgs.Count > 3 Then
            ' The hash is written under another name and then renamed, so EZSplit, which polls for
            ' resultFile, never reads a file that is still being written.
            Dim resultStream As New FileStream(resultFile & ".tmp", FileMode.Create)
            resultStream.Write(Encoding.ASCII.GetBytes(sBuilder.ToString), 0, sBuilder.Length)
            resultStream.Close()
            File.Delete(resultFile)
            File.Move(resultFile & ".tmp", resultFile)
        ElseIf first = True Then
            firsthash = sBuilder.ToString
            first = False
            ' A third argument longer than one character means a second file will follow, so the
            ' box is held back until the comparison.
            If My.Application.CommandLineArgs.Count > 2 Then
                If My.Application.CommandLineArgs(2).Length > 1 Then
                Else
                    MsgBox("File hash is " & sBuilder.ToString & vbNewLine & "Time takes was: " & t & " seconds.")
                End If
            Else
                MsgBox("File hash is " & sBuilder.ToString & vbNewLine & "Time takes was: " & t & " seconds.")
            End If
        Else
            ' CompareTo returns 0 only when the two hex strings match exactly.
            If sBuilder.ToString.CompareTo(firsthash) = 0 Then
                MsgBox("Files are identical!" & vbNewLine & "Hash is: " & firsthash & vbNewLine & "Time takes was: " & t & " seconds.")
            Else
                MsgBox("Files are not the same." & vbNewLine & "First Hash is: " & firsthash & vbNewLine & "Second hash is: " & sBuilder.ToString & vbNewLine & "Time takes was: " & t & " seconds.")
            End If
        End If
    End Sub

''' <summary>
''' With no arguments nothing runs. Otherwise one or two files are hashed, and then both desktop
''' result files are removed.
''' </summary>
Public Sub Main()
        If My.Application.CommandLineArgs.Count > 0 Then
            hash(My.Application.CommandLineArgs(0))
            If My.Application.CommandLineArgs.Count > 2 Then
                If My.Application.CommandLineArgs(2).Length > 1 Then
                    hash(My.Application.CommandLineArgs(2))
                End If
            End If
        Else
            Exit Sub
        End If
        ' Waits 100 ms after the last hash before deleting the result files.
        Thread.Sleep(100)
        If File.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & "temp12321deleteme.txt") Then
            Kill(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & "temp12321deleteme.txt")
        End If
        If File.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & "temp12322deleteme.txt") Then
            Kill(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & "temp12322deleteme.txt")
        End If
    End Sub

End Module
