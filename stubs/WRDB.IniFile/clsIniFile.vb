' Stand-in for the maker's settings-file library (WRDB.IniFile): reads and writes text files of
' [Section] lines and Key=Value lines.
Imports System.Collections.Specialized
Imports System.IO
Namespace Global.WRDB.IniFile

    ''' <summary>
    ''' An ini file held in memory; section and key names are case-insensitive and keep their order.
    ''' Changes reach the disk only through Save.
    ''' </summary>
    Public Class clsIniFile

#Region "Declarations"
        Private strFileName As String
        Private dictSections As New OrderedDictionary(StringComparer.OrdinalIgnoreCase)
#End Region

#Region "Methods"
        ''' <summary>
        ''' Reads FileName. A missing file starts an empty ini if AllowNew is True, else it throws.
        ''' </summary>
        Public Sub New(ByVal FileName As String, ByVal AllowNew As Boolean)
            strFileName = FileName
            If Not File.Exists(FileName) Then
                If AllowNew Then Exit Sub
                Throw New FileNotFoundException("File not found: " & FileName, FileName)
            End If
            Dim dictKeys As OrderedDictionary = Nothing
            For Each strLine As String In File.ReadAllLines(FileName)
                strLine = strLine.Trim
                Dim i As Integer = strLine.IndexOf("="c)
                If strLine.StartsWith("[") AndAlso strLine.EndsWith("]") Then
                    dictKeys = GetSection(strLine.Substring(1, strLine.Length - 2).Trim)
                ElseIf dictKeys IsNot Nothing AndAlso i > 0 Then
                    dictKeys(strLine.Substring(0, i).Trim) = strLine.Substring(i + 1).Trim
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns the section's key table, adding an empty one if it is missing.
        ''' </summary>
        Private Function GetSection(ByVal Section As String) As OrderedDictionary
            If Not dictSections.Contains(Section) Then dictSections.Add(Section, New OrderedDictionary(StringComparer.OrdinalIgnoreCase))
            Return dictSections(Section)
        End Function

        ''' <summary>
        ''' Returns the key's value, or DefaultValue as text if the key is missing.
        ''' </summary>
        Public Function GetKeyText(ByVal Section As String, ByVal Key As String, Optional ByVal DefaultValue As Object = "") As String
            Dim dictKeys As OrderedDictionary = dictSections(Section)
            If dictKeys IsNot Nothing AndAlso dictKeys.Contains(Key) Then Return dictKeys(Key)
            Return CStr(DefaultValue)
        End Function

        ''' <summary>
        ''' Sets the key's value; a value equal to DefaultValue is left out (GetKeyText returns the
        ''' default anyway), so "alwayscreate" as DefaultValue writes every value. The section is
        ''' always created.
        ''' </summary>
        Public Sub SetKeyText(ByVal Section As String, ByVal Key As String, ByVal Value As Object, ByVal DefaultValue As Object)
            Dim dictKeys As OrderedDictionary = GetSection(Section)
            If CStr(Value) = CStr(DefaultValue) Then
                dictKeys.Remove(Key)
            Else
                dictKeys(Key) = CStr(Value)
            End If
        End Sub

        Public Function GetSectionNames() As List(Of String)
            Return dictSections.Keys.Cast(Of String).ToList
        End Function

        ''' <summary>
        ''' Writes the ini to FileName, or to the file it was read from if FileName is "".
        ''' </summary>
        Public Sub Save(ByVal FileName As String)
            Using sw As New StreamWriter(If(FileName = "", strFileName, FileName))
                For Each entSection As DictionaryEntry In dictSections
                    sw.WriteLine("[" & entSection.Key & "]")
                    For Each entKey As DictionaryEntry In CType(entSection.Value, OrderedDictionary)
                        sw.WriteLine(entKey.Key & "=" & entKey.Value)
                    Next
                    sw.WriteLine()
                Next
            End Using
        End Sub
#End Region

    End Class

End Namespace
