Imports System.IO

''' <summary>
''' Liest und schreibt INI-Dateien wie die gleichnamigen Aufrufe von kernel32, in verwaltetem Code.
''' Abschnitte und Schlüssel werden ohne Beachtung der Groß-/Kleinschreibung gefunden.
''' </summary>
Public Module INIDatei

    ''' <summary>
    ''' Schreibt den Wert oder, wenn Datei, Abschnitt oder Schlüssel fehlen, strDefault in den Puffer
    ''' (höchstens nSize - 1 Zeichen) und gibt die Zahl der geschriebenen Zeichen zurück.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String,
                                            ByRef strBuffer As String, ByVal nSize As Integer, ByVal strFile As String) As Integer
        Dim strValue As String = strDefault
        If File.Exists(strFile) Then
            Dim lines As String() = File.ReadAllLines(strFile)
            Dim nLine As Integer = FindKey(lines, FindSection(lines, strSection), strKey)
            If nLine >= 0 Then strValue = lines(nLine).Substring(lines(nLine).IndexOf("="c) + 1).Trim()
        End If
        If strValue.Length > nSize - 1 Then strValue = strValue.Substring(0, Math.Max(nSize - 1, 0))
        strBuffer = strValue
        Return strValue.Length
    End Function

    ''' <summary>
    ''' Legt Datei, Abschnitt und Schlüssel bei Bedarf an; ein vorhandener Schlüssel wird ersetzt.
    ''' </summary>
    Public Sub WritePrivateProfileString(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String, ByVal strFile As String)
        Dim lines As New List(Of String)
        If File.Exists(strFile) Then lines.AddRange(File.ReadAllLines(strFile))
        Dim entry As String = strKey & "=" & strValue
        Dim nSection As Integer = FindSection(lines, strSection)
        If nSection < 0 Then
            lines.Add("[" & strSection & "]")
            lines.Add(entry)
        Else
            Dim nLine As Integer = FindKey(lines, nSection, strKey)
            If nLine >= 0 Then
                lines(nLine) = entry
            Else
                lines.Insert(SectionEnd(lines, nSection), entry)
            End If
        End If
        File.WriteAllLines(strFile, lines)
    End Sub

    ' Zeile der Überschrift [strSection], oder -1.
    Private Function FindSection(ByVal lines As IList(Of String), ByVal strSection As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Equals(lines(i).Trim(), "[" & strSection & "]", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ' Erste Zeile nach dem Abschnitt, der in Zeile nSection beginnt.
    Private Function SectionEnd(ByVal lines As IList(Of String), ByVal nSection As Integer) As Integer
        Dim i As Integer = nSection + 1
        While i < lines.Count AndAlso Not lines(i).TrimStart().StartsWith("[")
            i += 1
        End While
        Return i
    End Function

    ' Zeile des Schlüssels im Abschnitt, der in Zeile nSection beginnt, oder -1.
    Private Function FindKey(ByVal lines As IList(Of String), ByVal nSection As Integer, ByVal strKey As String) As Integer
        If nSection < 0 Then Return -1
        For i As Integer = nSection + 1 To SectionEnd(lines, nSection) - 1
            Dim nEquals As Integer = lines(i).IndexOf("="c)
            If nEquals > 0 AndAlso String.Equals(lines(i).Substring(0, nEquals).Trim(), strKey, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

End Module
