''' <summary>
''' Most-recently-used file list shown as the drop-down items of a menu item (most recent first)
''' and kept in the registry under HKCU\RegKeyName as values File1..FileN.
''' </summary>
Friend Class clsMruStripMenu

    ''' <summary>Called when an entry is clicked, with its index (0 = most recent) and full path.</summary>
    Friend Delegate Sub ClickedHandler(ByVal number As Integer, ByVal filename As String)

    Private ReadOnly mnuParent As ToolStripMenuItem
    Private ReadOnly dlgClicked As ClickedHandler
    Private ReadOnly strRegKeyName As String
    Private ReadOnly intMaxEntries As Integer
    ''' <summary>
    ''' Index 0 is the most recent entry. Each menu item's Tag holds its index into this list.
    ''' </summary>
    Private ReadOnly lstFiles As New List(Of String)

    ''' <summary>Longest path shown in full; longer ones are shortened with "...".</summary>
    Friend Property MaxShortenPathLength As Integer = 48

    Friend Sub New(ByVal MenuItem As ToolStripMenuItem, ByVal Handler As ClickedHandler, ByVal RegKeyName As String, ByVal MaxEntries As Integer)
        mnuParent = MenuItem
        dlgClicked = Handler
        strRegKeyName = RegKeyName
        intMaxEntries = MaxEntries
    End Sub

#Region " Entries "

    Friend ReadOnly Property NumEntries As Integer
        Get
            Return lstFiles.Count
        End Get
    End Property

    Friend Function GetFileAt(ByVal Index As Integer) As String
        Return lstFiles(Index)
    End Function

    ''' <summary>Puts FileName first, dropping an earlier copy and entries beyond MaxEntries.</summary>
    Friend Sub AddFile(ByVal FileName As String)
        ' The case-insensitive removal keeps only one copy of a path. With MaxEntries 3 and
        ' {a,b,c}, adding "B" gives {B,a,c}, and adding "d" gives {d,a,b} after the trim.
        lstFiles.RemoveAll(Function(f) String.Equals(f, FileName, StringComparison.OrdinalIgnoreCase))
        lstFiles.Insert(0, FileName)
        If lstFiles.Count > intMaxEntries Then lstFiles.RemoveRange(intMaxEntries, lstFiles.Count - intMaxEntries)
        RefreshMenu()
    End Sub

    Friend Sub RemoveFile(ByVal Index As Integer)
        lstFiles.RemoveAt(Index)
        RefreshMenu()
    End Sub

#End Region

#Region " Registry "

    Friend Sub LoadFromRegistry()
        lstFiles.Clear()
        ' CreateSubKey opens the key or creates it, so the first run finds an empty key instead of
        ' Nothing.
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strRegKeyName)
            For i As Integer = 1 To intMaxEntries
                Dim f As String = TryCast(key.GetValue("File" & i), String)
                ' Missing, empty and non-string values are skipped, so gaps in the File numbering
                ' close up. This duplicate check is case-sensitive, unlike the one in AddFile.
                If Not String.IsNullOrEmpty(f) AndAlso Not lstFiles.Contains(f) Then lstFiles.Add(f)
            Next
        End Using
        RefreshMenu()
    End Sub

    Friend Sub SaveToRegistry()
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strRegKeyName)
            ' Slots beyond the list are deleted without failing when absent, so values left by a
            ' longer earlier list are removed.
            For i As Integer = 1 To intMaxEntries
                If i <= lstFiles.Count Then
                    key.SetValue("File" & i, lstFiles(i - 1))
                Else
                    key.DeleteValue("File" & i, False)
                End If
            Next
        End Using
    End Sub

#End Region

#Region " Menu "

    Private Sub RefreshMenu()
        ' Every change rebuilds all items, so each Tag matches the current index in lstFiles.
        mnuParent.DropDownItems.Clear()
        For i As Integer = 0 To lstFiles.Count - 1
            ' The "&" turns the entry number into the item's access key. The tooltip shows the
            ' full path.
            Dim mnu As New ToolStripMenuItem(String.Format("&{0} {1}", i + 1, ShortenPath(lstFiles(i)))) With {.Tag = i, .ToolTipText = lstFiles(i)}
            AddHandler mnu.Click, AddressOf mnuFile_Click
            mnuParent.DropDownItems.Add(mnu)
        Next
    End Sub

    ''' <summary>Keeps the root and the file name, e.g. "C:\...\Graphs\river.graph".</summary>
    Private Function ShortenPath(ByVal Path As String) As String
        If Path.Length <= MaxShortenPathLength Then Return Path
        Dim sep As String = If(Path.Contains("\"), "\", "/")
        Dim parts() As String = Path.Split(CChar(sep))
        ' With fewer than three parts, there is no folder between the root and the file name to
        ' drop.
        If parts.Length < 3 Then Return Path
        Dim tail As String = parts(parts.Length - 1)
        For i As Integer = parts.Length - 2 To 1 Step -1
            ' The 6 covers the "\...\" marker plus the separator added before each folder, so the
            ' result fits once any folder is kept. With a limit of 48,
            ' "C:\Users\me\Documents\Projects\Graphs\river.graph" (49 characters) becomes
            ' "C:\...\me\Documents\Projects\Graphs\river.graph", because adding "Users" would need
            ' 53.
            If parts(0).Length + parts(i).Length + tail.Length + 6 > MaxShortenPathLength Then Exit For
            tail = parts(i) & sep & tail
        Next
        Return parts(0) & sep & "..." & sep & tail
    End Function

    Private Sub mnuFile_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The Tag is valid as an index into lstFiles because RefreshMenu runs after every
            ' change to the list.
            Dim i As Integer = CInt(CType(sender, ToolStripMenuItem).Tag)
            dlgClicked(i, lstFiles(i))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

End Class
