Namespace Perfect_Slew
''' <summary>
''' Reads and rewrites one INI file in managed code. Each [section] heading stands once, and the
''' other sections and keys of the file are kept as they are.
''' </summary>
Public Class IniFile
    Private FilePath As String

    Public Sub New(ByVal Path As String)
        FilePath = Path
    End Sub

    ''' <summary>
    ''' Returns the value of Key in Section, or "" when the file, the section or the key is absent.
    ''' </summary>
    Public Function ReadValue(ByVal Section As String, ByVal Key As String) As String
        Dim Lines As List(Of String) = ReadLines()
        Dim Index As Integer = FindKey(Lines, FindSection(Lines, Section), Key)
        If Index < 0 Then Return ""
        Return Lines(Index).Substring(Lines(Index).IndexOf("=") + 1).Trim()
    End Function

    ''' <summary>
    ''' Sets Key in Section to Value, adding the section at the end of the file and the key at
    ''' the end of its section when they are absent.
    ''' </summary>
    Public Sub WriteValue(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim Lines As List(Of String) = ReadLines()
        Dim Start As Integer = FindSection(Lines, Section)
        Dim Index As Integer = FindKey(Lines, Start, Key)
        If Start < 0 Then
            Lines.Add("[" & Section & "]")
            Lines.Add(Key & "=" & Value)
        ElseIf Index >= 0 Then
            Lines(Index) = Key & "=" & Value
        Else
            Index = Start + 1
            While Index < Lines.Count AndAlso Not Lines(Index).Trim().StartsWith("[")
                Index += 1
            End While
            Lines.Insert(Index, Key & "=" & Value)
        End If
        System.IO.File.WriteAllLines(FilePath, Lines)
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not System.IO.File.Exists(FilePath) Then Return New List(Of String)
        Return New List(Of String)(System.IO.File.ReadAllLines(FilePath))
    End Function

    ' Index of the [Section] heading, or -1.
    Private Function FindSection(ByVal Lines As List(Of String), ByVal Section As String) As Integer
        Return Lines.FindIndex(Function(Line) String.Equals(Line.Trim(), "[" & Section & "]", StringComparison.OrdinalIgnoreCase))
    End Function

    ' Index of the Key= line in the section whose heading stands at Start, or -1.
    Private Function FindKey(ByVal Lines As List(Of String), ByVal Start As Integer, ByVal Key As String) As Integer
        If Start < 0 Then Return -1
        For Index As Integer = Start + 1 To Lines.Count - 1
            If Lines(Index).Trim().StartsWith("[") Then Exit For
            If Lines(Index).Contains("=") AndAlso String.Equals(Lines(Index).Substring(0, Lines(Index).IndexOf("=")).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then Return Index
        Next
        Return -1
    End Function
End Class
End Namespace
