' Splits a file named on the command line into pieces named after it with .0, .1, .2 and so on,
' each partSize bytes except possibly the last, copying through a buffer of bufferLength bytes.
' Main runs the copy loop and calls progress after every write; progress reports percent and speed
' and blocks while the shared pause flag is set. The background worker flips that flag on each "p"
' key press, and the timer adds 0.1 to t every 100 ms to measure elapsed seconds. Afterwards Main
' can write a batch file that calls AutoJoin.exe on the first piece.
Imports System.IO
Imports System.Timers
Imports System.ComponentModel

Module Module1
    Dim partFile As System.IO.FileStream
    Dim sourceFile As System.IO.FileStream
    Dim t As Double = 0.0
    Dim pause As Boolean = False
    Private WithEvents Timer1 As New System.Timers.Timer
    Private WithEvents bw As New BackgroundWorker
    ''' <summary>
    ''' The 100 ms interval is set in Main, so t tracks seconds. The timer is never stopped, so time
    ''' spent paused is also counted.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Elapsed
        t += 0.1
    End Sub
    ''' <summary>
    ''' Speed is bytes divided by 1024^2 and then by t; 20971520 bytes after t = 4 gives 5 MB/s. The
    ''' wait loop at the end stalls the copy loop in Main, because Main calls this after every
    ''' write.
    ''' </summary>
    Sub progress(ByVal leng As Long)

        Console.Clear()
        ' The value leng counts the bytes in finished pieces, and partFile.Length adds the piece
        ' in progress.
        Dim percent As Integer = CInt((CDbl(leng + partFile.Length) / sourceFile.Length) * 100)
        Console.Write("Splitting file(s) Please wait... " & percent & "%")
        Console.Title = Math.Round(CDbl(leng + partFile.Length) / 1024.0 ^ 2 / t, 2) & " MB/s " & CStr(percent) & "%"
        Do While pause = True
            Threading.Thread.Sleep(100)
        Loop
    End Sub
    ''' <summary>
    ''' Runs forever on the worker thread, so it keeps reading keys after the split finishes.
    ''' </summary>
    Sub bw_doWork() Handles bw.DoWork
        Do While True
            Dim key As String = Console.ReadKey.KeyChar
            If key = "p" Then
                If pause = True Then
                    pause = False
                Else
                    pause = True
                End If
            End If
        Loop
    End Sub
    Sub Main()
        ' Needs at least the file path and the piece size. An optional third argument sets the
        ' buffer length and an optional fourth turns the batch file on or off.
        If My.Application.CommandLineArgs.Count <= 1 Then
            Exit Sub
        End If
        Dim leng As Long = 0
        bw.RunWorkerAsync()
        Timer1.Interval = 100.0
        Dim filespec As String = My.Application.CommandLineArgs.Item(0)
        ' A path that is not rooted is taken as relative to the executable's folder, not the
        ' current directory.
        If IO.Path.IsPathRooted(filespec) Then
            filespec = My.Application.CommandLineArgs.Item(0)
        Else
            filespec = My.Application.Info.DirectoryPath
            If Not filespec.LastIndexOf("\") = filespec.Length Then
                filespec &= "\"
            End If
            filespec &= My.Application.CommandLineArgs.Item(0)
        End If
        Dim orig As String = filespec
        Dim partSize As Long = CLng(My.Application.CommandLineArgs.Item(1))

        Dim bufferLength As Long
        If My.Application.CommandLineArgs.Count > 2 Then
            bufferLength = CLng(My.Application.CommandLineArgs.Item(2))
        Else
            bufferLength = 10000000 'an arbitrary 10mb for old school floppys
        End If
        ' Capping the buffer at partSize means no single read can be longer than a whole piece.
        If bufferLength > partSize Then
            bufferLength = partSize
        End If
        Dim genbat As Boolean
        If My.Application.CommandLineArgs.Count > 3 Then
            genbat = CBool(My.Application.CommandLineArgs.Item(3))
        Else
            genbat = True 'default is on
        End If
        sourceFile = New System.IO.FileStream(filespec, IO.FileMode.Open, IO.FileAccess.Read)
        If CInt(sourceFile.Length / partSize) > 500 Then
            MsgBox("Don't be rediculous, that would create over 500 files. I won't do it!")
            Exit Sub
        End If

        Dim count As Integer = 0
        ' Only the first piece's name is checked. Later pieces are opened with Create, which
        ' replaces any existing file.
        If File.Exists(filespec & "." & CStr(count)) Then
            If MsgBox("Overwrite file " & filespec & "." & CStr(count) & "?", MsgBoxStyle.OkCancel) = vbOK Then
            Else
                Exit Sub
            End If
        End If
        partFile = New System.IO.FileStream(filespec & "." & CStr(count), IO.FileMode.Create)
        ' A file just opened with Create has length 0, so partStart is 0.
        Dim partStart As Integer = CInt(partFile.Length)
        Dim reader As System.IO.BinaryReader = New BinaryReader(sourceFile)
        Dim databuf As Byte()
        Dim chunkCount As Integer
        chunkCount = CInt(sourceFile.Length / (bufferLength))
        Timer1.Start()
        ' The inclusive bound gives one extra pass after chunkCount chunks, which picks up the
        ' remainder. ReadBytes returns an empty array once the source is exhausted.
        For x As Integer = 0 To chunkCount
            ' Once the current piece has grown past partSize minus bufferLength, this read takes
            ' only enough bytes to make the piece exactly partSize long, then moves on to the next
            ' piece. For example, with partSize 25 and bufferLength 10, after 20 bytes it reads 5.
            If (partFile.Length - partStart) > (partSize - bufferLength) Then
                databuf = reader.ReadBytes(CInt(partSize - (partFile.Length - partStart)))
                partFile.Write(databuf, 0, databuf.Length)
                ' leng adds the full length of each finished piece, and progress uses that total.
                leng += partFile.Length
                partFile.Close()
                count += 1
                partFile = New System.IO.FileStream(filespec & "." & CStr(count), IO.FileMode.Create)
                partStart = CInt(partFile.Length)
            End If
            databuf = reader.ReadBytes(CInt(bufferLength))
            partFile.Write(databuf, 0, databuf.Length)
            progress(leng)
        Next
        If genbat = True Then
            Dim batFile As Integer
            ' lastSlash is zero-based while Mid is one-based. For C:\d\a.bin, lastSlash is 4,
            ' Mid(orig, 1, 4) is C:\d and Mid(orig, 6) is a.bin.
            Dim lastSlash As Integer = orig.LastIndexOfAny("\/".ToCharArray)
            If Not File.Exists(Mid(orig, 1, lastSlash) & "\AutoJoin.exe") Then
                File.Copy(My.Application.Info.DirectoryPath & "\AutoJoin.exe", Mid(orig, 1, lastSlash) & "\AutoJoin.exe", True)
            End If
            filespec = Mid(orig, 1, lastSlash + 1) & "Run me to rebuild " & Mid(orig, lastSlash + 2) & ".bat"
            batFile = FreeFile()
            FileOpen(batFile, filespec, OpenMode.Output)
            ' For the example above, this writes autojoin.exe "a.bin.0" followed by the buffer
            ' length.
            PrintLine(batFile, "autojoin.exe " & Chr(34) & Mid(orig, lastSlash + 2) & ".0" & Chr(34) & " " & CStr(bufferLength))
            FileClose(batFile)
        End If
        Console.Clear()
        Console.WriteLine("Splitting file(s) Please wait... 100%")
        Console.Write("Done!")
        Console.Title = "Done! Average speed was " & (leng + partFile.Length) / (1024 ^ 2) / t & " MB/s"
        partFile.Close()
        sourceFile.Close()
        ' When the source length is an exact multiple of partSize, the loop has already opened one
        ' more piece that gets no bytes. For example, 50 bytes with partSize 25 leaves an empty
        ' a.bin.2, which is removed here.
        If File.Exists(orig & "." & CStr(count)) Then
            If FileLen(orig & "." & CStr(count)) = 0 Then
                Kill(orig & "." & CStr(count))
            End If
        End If
        MsgBox("Done! Your split files are located at " & Mid(orig, 1, orig.LastIndexOfAny("\/".ToCharArray) + 1) & vbNewLine & vbNewLine & "Elapsed time: " & CStr(CInt(t)) & " seconds.", , "Done!")
    End Sub

End Module
