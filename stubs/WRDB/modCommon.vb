' Stand-in for the maker's common library (module WRDB.modCommon): message boxes, registry-stored
' window positions and small string helpers that every form of the program uses.
Namespace Global.WRDB

    Public Module modCommon

        ''' <summary>
        ''' Registry application name used with GetSetting/SaveSetting.
        ''' </summary>
        Public Const REGAPP As String = "WRDBGRAPH"

        ''' <summary>
        ''' When True, date/time formats include seconds.
        ''' </summary>
        Public DisplaySeconds As Boolean

        ''' <summary>
        ''' Shows an error message; the exception's message (and its inner one) follows the text.
        ''' </summary>
        Public Sub ErrorMsg(Optional ByVal Msg As String = "", Optional ByVal ex As Exception = Nothing)
            Dim Text As String = Unescape(Msg)
            If ex IsNot Nothing Then
                Text &= If(Text = "", "", vbCrLf & vbCrLf) & ex.Message
                If ex.InnerException IsNot Nothing Then Text &= vbCrLf & ex.InnerException.Message
                Debug.Print(ex.ToString)
            End If
            MessageBox.Show(Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        ''' <summary>
        ''' Shows a formatted warning with OK and Cancel buttons; its escapes are turned as Unescape says.
        ''' </summary>
        Public Function WarningMsg(ByVal Format As String, ByVal ParamArray Args As Object()) As DialogResult
            Dim Text As String = If(Args.Length = 0, Format, String.Format(Format, Args))
            Return MessageBox.Show(Unescape(Text), "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
        End Function

        ''' <summary>
        ''' Returns DefaultValue if Value is Nothing, DBNull or an empty string, else Value.
        ''' </summary>
        Public Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object
            If Value Is Nothing OrElse IsDBNull(Value) OrElse (TypeOf Value Is String AndAlso CStr(Value) = "") Then Return DefaultValue
            Return Value
        End Function

        ''' <summary>
        ''' Splits text at each occurrence of the delimiter string.
        ''' </summary>
        Public Function StringSplit(ByVal Text As String, ByVal Delimiter As String, Optional ByVal RemoveEmpty As Boolean = False, Optional ByVal TrimItems As Boolean = False) As String()
            Dim Items As String() = If(Text, "").Split(New String() {Delimiter}, If(RemoveEmpty, StringSplitOptions.RemoveEmptyEntries, StringSplitOptions.None))
            If TrimItems Then Items = Items.Select(Function(s) s.Trim).ToArray
            If Items.Length = 0 Then Items = {""}
            Return Items
        End Function

        ''' <summary>
        ''' Joins a list into a semicolon-separated string.
        ''' </summary>
        Public Function ListToString(ByVal List As IEnumerable(Of String)) As String
            Return String.Join(";", List)
        End Function

        Public Function MyDateTimeFormat() As String
            Return If(DisplaySeconds, "MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy HH:mm")
        End Function

        Public Function StringFormat(ByVal Format As String, ByVal ParamArray Args As Object()) As String
            Return Unescape(String.Format(Format, Args))
        End Function

        ''' <summary>
        ''' Turns the escapes that messages are written with into what they stand for: "\n" a new
        ''' line, "\t" a tab, "\b" a bullet and "\\" a backslash.
        ''' </summary>
        Private Function Unescape(ByVal Msg As String) As String
            Return Text.RegularExpressions.Regex.Replace(Msg, "\\([ntb\\])", Function(m) {vbLf, vbTab, ChrW(&H2022), "\"}("ntb\".IndexOf(m.Groups(1).Value)))
        End Function

        ''' <summary>
        ''' Restores the form's position, size and state saved by SaveWindowPos.
        ''' </summary>
        Public Sub GetWindowPos(ByVal AppName As String, ByVal frm As Form)
            Dim Left As Integer = GetSetting(AppName, frm.Name, "Left", "-1")
            Dim Width As Integer = GetSetting(AppName, frm.Name, "Width", "-1")
            If Left = -1 OrElse Width <= 0 Then Exit Sub
            frm.StartPosition = FormStartPosition.Manual
            frm.SetBounds(Left, GetSetting(AppName, frm.Name, "Top", frm.Top), Width, GetSetting(AppName, frm.Name, "Height", frm.Height))
            frm.WindowState = CType(CInt(GetSetting(AppName, frm.Name, "WindowState", CStr(FormWindowState.Normal))), FormWindowState)
        End Sub

        Public Sub SaveWindowPos(ByVal AppName As String, ByVal frm As Form)
            SaveSetting(AppName, frm.Name, "WindowState", CInt(frm.WindowState))
            Dim r As Rectangle = If(frm.WindowState = FormWindowState.Normal, frm.Bounds, frm.RestoreBounds)
            SaveSetting(AppName, frm.Name, "Left", r.Left)
            SaveSetting(AppName, frm.Name, "Top", r.Top)
            SaveSetting(AppName, frm.Name, "Width", r.Width)
            SaveSetting(AppName, frm.Name, "Height", r.Height)
        End Sub

        ''' <summary>
        ''' Lets web requests go through the system proxy with the user's credentials.
        ''' </summary>
        Public Sub SetDefaultProxy()
            Dim Proxy As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy
            Proxy.Credentials = Net.CredentialCache.DefaultCredentials
            Net.WebRequest.DefaultWebProxy = Proxy
        End Sub

        ''' <summary>
        ''' Removes the square brackets that quote a database name.
        ''' </summary>
        Public Function RemoveBrackets(ByVal Name As String) As String
            Return Name.Replace("[", "").Replace("]", "")
        End Function

    End Module

End Namespace
