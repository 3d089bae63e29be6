Imports System.IO

Module Module1
    Sub progress(ByVal leng As Long, ByVal total As Long)
        Console.Clear()
        Console.Write("Joining file(s) Please wait... " & CInt((CDbl(leng) / total) * 100) & "%")
    End Sub
    Sub Main()
        If My.Application.CommandLineArgs.Count < 1 Then
            Exit Sub
        End If
        Dim first As String = My.Application.CommandLineArgs.Item(0)
        If Not File.Exists(first) Then
            MsgBox("File not found.")
            Exit Sub
        End If
        Dim bufferLength As Long
        If My.Application.CommandLineArgs.Count > 1 Then
            bufferLength = CLng(My.Application.CommandLineArgs.Item(1))
        Else
            bufferLength = 10000000 'the same default as the splitter
        End If
        ' The joined file is named like the first part without its ".0". Parts are taken from .0
        ' upward and stop at the first missing number.
        Dim filespec As String = Mid(first, 1, first.Length - 2)
        Dim count As Integer = 0
        Dim total As Long = 0
        Do While File.Exists(filespec & "." & CStr(count))
            total += FileLen(filespec & "." & CStr(count))
            count += 1
        Loop
        If File.Exists(filespec) Then
            If MsgBox("Overwrite file " & filespec & "?", MsgBoxStyle.OkCancel) = vbOK Then
            Else
                Exit Sub
            End If
        End If
        Dim writefile As New System.IO.FileStream(filespec, IO.FileMode.Create)
        Dim leng As Long = 0
        For x As Integer = 0 To count - 1
            Dim reader As New BinaryReader(New System.IO.FileStream(filespec & "." & CStr(x), IO.FileMode.Open, IO.FileAccess.Read))
            ' Each part is copied one buffer length at a time. ReadBytes returns an empty array at
            ' the end of the part.
            Dim databuf As Byte() = reader.ReadBytes(CInt(bufferLength))
            Do While databuf.Length > 0
                writefile.Write(databuf, 0, databuf.Length)
                leng += databuf.Length
                progress(leng, total)
                databuf = reader.ReadBytes(CInt(bufferLength))
            Loop
            reader.Close()
        Next
        writefile.Close()
        Console.Clear()
        Console.WriteLine("Joining file(s) Please wait... 100%")
        Console.Write("Done!")
        MsgBox("Done! Your joined file is located at " & filespec, , "Done!")
    End Sub

End Module
