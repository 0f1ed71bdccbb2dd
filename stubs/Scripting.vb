' Stand-in for Windows' Scripting.FileSystemObject, which Mono lacks: CreateTextFile alone, handed
' on to System.IO.StreamWriter.
Namespace Scripting
Public Class FileSystemObject
    ''' <summary>
    ''' Returns a writer whose WriteLine reaches the file at once. Others may open the file while
    ''' it is open, so that it can be created again.
    ''' </summary>
    Public Function CreateTextFile(ByVal FileName As String, ByVal Overwrite As Boolean) As System.IO.StreamWriter
        Dim Stream As New System.IO.FileStream(FileName, If(Overwrite, System.IO.FileMode.Create, System.IO.FileMode.CreateNew), System.IO.FileAccess.Write, System.IO.FileShare.ReadWrite)
        Return New System.IO.StreamWriter(Stream) With {.AutoFlush = True}
    End Function
End Class
End Namespace
