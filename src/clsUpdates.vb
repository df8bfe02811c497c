Option Strict On

Imports System.Net
Imports System.IO
Imports System.Text.RegularExpressions

Public Class clsUpdates
    'hold values for parent object
    Dim _BaseName As String
    Dim _WebsiteURL As String

    Sub New(ByVal BaseName As String, ByVal WebsiteURL As String)
        _BaseName = BaseName
        _WebsiteURL = WebsiteURL
        SetDefaultProxy()
    End Sub
#Region "Progress events"
    Friend Event Progress(Value As Long, MaxValue As Long, Text As String)
    Friend Event ProgressComplete()
#End Region

#Region "Distribution"
    Friend Function UpdatesInstalled(ByVal UpdateLocation As String, ByVal ShowIsUpdatedMsg As Boolean, ByRef ShutdownCommandline As String) As Boolean

        Try
            ShutdownCommandline = ""
            RaiseEvent Progress(0, 100, "Checking for updates...")

            'get list of setup files to process (if more than one, only use most recent file)
            Dim sSetupFiles As New List(Of String)

            'look online or on network
            If UpdateLocation.Contains("/") Then 'means search online

                'check to see if website, or if computer on network
                Dim sUpdateLocation As String

                'check to see if url address
                sUpdateLocation = UpdateLocation
                If sUpdateLocation.Contains("://") = False Then sUpdateLocation = "https://" + sUpdateLocation
                If sUpdateLocation.EndsWith("/") = False Then sUpdateLocation &= "/"

                'get the Html from the website
                Dim responseStream As Stream = DirectCast(DirectCast(Net.WebRequest.Create(sUpdateLocation), HttpWebRequest).GetResponse(), HttpWebResponse).GetResponseStream()
                Dim stream As New StreamReader(responseStream)
                Dim sHtml As String = stream.ReadToEnd()

                'now parse list of files from the html source
                Dim regexp As String = "<a.*?href=[""'](?<url>.*?)[""'].*?>(?<name>.*?)</a>"
                Dim r As New Regex(regexp, RegexOptions.IgnoreCase)
                Dim ms As MatchCollection = r.Matches(sHtml)
                For Each m As Match In ms
                    If m.Success Then
                        sSetupFiles.Add(m.Groups("name").Value)
                    Else
                        'unable to parse
                    End If
                Next
                stream.Close()
                stream.Dispose()
                responseStream.Dispose()

            Else 'means on network

                'check to see if exists
                Dim sUpdateLocation As String
                sUpdateLocation = UpdateLocation
                If sUpdateLocation.EndsWith("\") = False Then sUpdateLocation &= "\"
                If My.Computer.FileSystem.DirectoryExists(sUpdateLocation) = False Then
                    RaiseEvent ProgressComplete()
                    MessageBox.Show(String.Format("The update location you specified ({0}) does not exist. Please check your project preferences.", sUpdateLocation), "Program Update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                'get all setup files
                For Each file In My.Computer.FileSystem.GetFiles(sUpdateLocation, FileIO.SearchOption.SearchTopLevelOnly, String.Format("Setup {0} *.exe*", _BaseName))
                    sSetupFiles.Add(Path.GetFileName(file))
                Next

            End If

            'find most recent version of same major (ie if 6.0.1234.12345  -> 6.0.*.*)
            Dim dVersionCurrent As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
            Dim dVersionInstall As New Version(0, 0, 0, 0)
            Dim dVersionLatest As New Version(0, 0, 0, 0)
            Dim bShowNewVersionFlag As Boolean = False
            Dim sInstallFile As String = ""
            For PassCount As Integer = 1 To 2
                For Each sSetupFile In sSetupFiles
                    'look for *_rename first; if present (to prevent a Flash browser option to block executables), rename here)
                    '(otherwise prompt about upgrade)
                    If sSetupFile Like String.Format("Setup {0} *.exe{1}", _BaseName, Choose(PassCount, "_rename", "")) Then
                        '"Setup WRDBGraphics 6.exe"
                        '"Setup WRDBGraphics 6.32_rename.exe"
                        Dim splitVer() As String = sSetupFile.Split(CChar("."))(0).Split(CChar(" "))(2).Split(CChar("_"))

                        'double-check all are numbers
                        Dim bContinue As Boolean = False
                        Dim dVersionNumber As Version
                        For Each ver In splitVer
                            If IsNumeric(ver) = False Then bContinue = True
                        Next
                        If bContinue = False Then

                            Select Case splitVer.Length
                                Case 1
                                    dVersionNumber = New Version(CInt(splitVer(0)), 0)
                                Case 2
                                    dVersionNumber = New Version(CInt(splitVer(0)), CInt(splitVer(1)))
                                Case 3
                                    dVersionNumber = New Version(CInt(splitVer(0)), CInt(splitVer(1)), CInt(splitVer(2)))
                                Case 4
                                    dVersionNumber = New Version(CInt(splitVer(0)), CInt(splitVer(1)), CInt(splitVer(2)), CInt(splitVer(3)))
                                Case Else
                                    dVersionNumber = New Version(0, 0) '(bad version number)
                            End Select

                            If dVersionNumber.CompareTo(dVersionLatest) > 0 And dVersionNumber.ToString(2) = dVersionCurrent.ToString(2) Then
                                dVersionLatest = dVersionNumber
                                sInstallFile = sSetupFile
                            End If
                            If dVersionNumber.CompareTo(dVersionInstall) > 0 AndAlso New Version(dVersionNumber.ToString(2)).CompareTo(New Version(dVersionCurrent.ToString(2))) > 0 Then
                                dVersionInstall = dVersionNumber
                                bShowNewVersionFlag = True
                            End If

                        End If

                    End If

                Next

            Next

            'if later minor version is available, prompt to download
            If dVersionLatest.CompareTo(dVersionCurrent) > 0 Then

                'download and run updates here
                Dim sMsg As String = String.Format("A new version of {0} is available (Version {1}). Do you want to download and install the update ({0} will automatically shut down and restart, however you must be sure that all applications that reference the libraries associated with {0} are also shut down)?{2}{2}You can configure the program to turn off automatic updates.", _BaseName, dVersionLatest, vbCr)
                Dim sTarget As String = My.Application.Info.DirectoryPath
                RaiseEvent ProgressComplete()

                If MessageBox.Show(sMsg, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then

                    'OK, if we're here, user has elected to update the program; now we need to write the batch file to apply the changes
                    Dim bDownloadedUpdates As Boolean = True

                    'write batch file to get updates
                    '(if online version, run regardless of whether download brings down an update file -- since the script includes shut down and restart!!
                    Dim sFile As String = ""

                    sFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\Install.vbs"

                    Dim StreamWriter As New StreamWriter(sFile, False)
                    StreamWriter.WriteLine("set shell=createobject(""wscript.shell"")")

                    'copy from network drive if needed and run setup file
                    '(make folder for setup file if it doesn't exist)
                    Dim sSetupPath As String = (sTarget & "\Setup Files")
                    If My.Computer.FileSystem.DirectoryExists(sSetupPath) = False Then My.Computer.FileSystem.CreateDirectory(sSetupPath)

                    Dim lSetupFiles As Integer = My.Computer.FileSystem.GetFiles(sSetupPath, FileIO.SearchOption.SearchTopLevelOnly, String.Format("Setup {0}*.exe", _BaseName)).Count

                    'download update
                    If DownloadFile(UpdateLocation, sSetupPath, sInstallFile) = True Then

                        'run setup file from target folder for install
                        StreamWriter.WriteLine("shell.run '''{0}\{1}'' /SP /SILENT /NOICONS /TYPE=update /DIR=''{2}''',1,true".Replace("'", """"), sSetupPath, sInstallFile.Replace("_rename", ""), sTarget)

                    Else
                        bDownloadedUpdates = False
                    End If

                    'write command to end script file that starts our app
                    StreamWriter.WriteLine("shell.run '''{0}\{1}.exe'''".Replace("'", """"), sTarget, _BaseName)

                    'close file
                    StreamWriter.Close()
                    StreamWriter.Dispose()

                    'now execute script file
                    If bDownloadedUpdates = True Then

                        If System.Diagnostics.Debugger.IsAttached = True Then
                            MessageBox.Show("Because debugger is being used, will not install updates. Script file is: " & sFile)
                            Return False
                        Else
                            ShutdownCommandline = """" + sFile + """"
                            Return True 'this closes the app and runs the shutdown script
                        End If

                    Else 'can't remotely download update; offer to manually get updates

                        If MessageBox.Show(String.Format("Unable to download new setup file from Update Location specified in program preferences ({0}); do you want to download and install the updates manually?", UpdateLocation), "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                            Process.Start(_WebsiteURL)
                        End If

                    End If

                End If

            ElseIf ShowIsUpdatedMsg = True Then

                RaiseEvent ProgressComplete()
                Application.DoEvents()
                MessageBox.Show(String.Format("No updates are available for this version of {0}; your version ({1}) is up-to-date!", _BaseName, dVersionCurrent), "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            'check to see if newer major version is available; and if so, whether user wishs to be reminded
            If bShowNewVersionFlag = True AndAlso CBool(TestNull(GetSetting(REGAPP, "IgnoreUpgrade", dVersionInstall.ToString(2), ""), False)) = False Then
                'need to offer to get new version

                Select Case MessageBox.Show(String.Format("Attention: a major upgrade for {0} is available (Version {1}) but cannot be automatically updated. Do you want to download and install the new version manually (if you have not already done so)? Note that the new and current versions will coexist on your computer.{2}{2}  - Click Yes to open Internet browser to application download page{2}  - Click No to continue without updating{2}  - Click Cancel to stop being reminded about this new major version", _BaseName, dVersionInstall.ToString(2), vbCr), "Notice", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    Case Windows.Forms.DialogResult.No
                    Case Windows.Forms.DialogResult.Yes
                        Process.Start(_WebsiteURL)
                    Case Windows.Forms.DialogResult.Cancel
                        'stop reminding about this major version
                        SaveSetting(REGAPP, "IgnoreUpgrade", dVersionInstall.ToString(2), "true")
                    Case Else
                End Select

            End If

            Return False 'this does not close the app

        Catch ex As Exception

            'handle message here
            If MessageBox.Show(String.Format("Unable to download new setup file from Update Location specified in program preferences ({0}); do you want to download and install the updates manually?{1}{1}(The detailed error message was: {2}){1}{1}If this message reoccurs, you can disable automatic checking for updates under program preferences.", UpdateLocation, vbCr, ex.Message), "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                Process.Start(_WebsiteURL)
            End If

        Finally
            RaiseEvent ProgressComplete()
        End Try

    End Function

    Friend Function DownloadFile(ByVal SourcePath As String, ByVal DestPath As String, ByVal FileName As String) As Boolean

        'raise event that should open export window
        RaiseEvent Progress(0, 100, String.Format("Downloading {0} from {1}", FileName, SourcePath))

        Dim fsDestFile As FileStream = Nothing
        Dim readStream As Stream = Nothing
        Try
            If DestPath.EndsWith("\") = False Then DestPath &= "\"

            'first see if this should be copied from a web location (identified by / in string)
            If SourcePath.Contains("/") = True Then
                'use default proxy setting so firewall doesn't require authenication
                SetDefaultProxy()

                'check to see if url address
                Dim sUpdateLocation As String = SourcePath
                If sUpdateLocation.Contains("://") = False Then sUpdateLocation = "https://" + sUpdateLocation
                If sUpdateLocation.EndsWith("/") = False Then sUpdateLocation &= "/"

                Dim request As System.Net.HttpWebRequest = DirectCast(System.Net.HttpWebRequest.Create(sUpdateLocation + FileName), System.Net.HttpWebRequest)
                request.Method = "HEAD"
                request.Timeout = 15000
                Dim response As Net.WebResponse = request.GetResponse
                Dim contentLength As Long = 0
                Long.TryParse(response.Headers.Get("Content-Length"), contentLength)
                response.Close()

                Dim objHttpRequest As HttpWebRequest = DirectCast(System.Net.WebRequest.Create(New Uri(sUpdateLocation + FileName)), HttpWebRequest)
                objHttpRequest.Timeout = 15000 '15 seconds

                Dim objHttpResponse As System.Net.WebResponse = Nothing
                Try
                    objHttpResponse = objHttpRequest.GetResponse()
                Catch ex As Exception
                    Return False
                End Try
                fsDestFile = New FileStream(DestPath & FileName.Replace("_rename", ""), FileMode.Create)
                readStream = objHttpResponse.GetResponseStream()

                'write the source stream to the destination stream
                Dim iLen As Integer
                Dim byteArray(102399) As Byte
                iLen = readStream.Read(byteArray, 0, byteArray.Length)

                Dim iTotal As Integer = iLen
                While iLen > 0
                    fsDestFile.Write(byteArray, 0, iLen)
                    iLen = readStream.Read(byteArray, 0, byteArray.Length)
                    iTotal += iLen

                    If contentLength = 0 Then
                        Application.DoEvents()
                    Else
                        RaiseEvent Progress(iTotal, contentLength, String.Format("Downloading ""{0}"" from ""{1}""", FileName, SourcePath))
                    End If

                End While

                objHttpRequest = Nothing

            Else 'is a network file

                If SourcePath.EndsWith("\") = False Then SourcePath &= "\"

                'copy file
                If My.Computer.FileSystem.DirectoryExists(SourcePath) = True AndAlso My.Computer.FileSystem.FileExists(SourcePath & FileName) = True Then
                    'copy network file
                    'file does exist; work with it
                    My.Computer.FileSystem.CopyFile(SourcePath & FileName, DestPath & FileName.Replace("_rename", ""), True)
                Else
                    'handle error here
                    Return False
                End If

            End If

            Return True

        Catch ex As Exception
            'nothing for now
            Return False
        Finally
            'close stream(s)
            If fsDestFile IsNot Nothing Then
                fsDestFile.Close()
                fsDestFile.Dispose()
            End If

            If readStream IsNot Nothing Then
                readStream.Close()
                readStream.Dispose()
            End If

            'raise event that should close export window
            RaiseEvent ProgressComplete()

            'pause momentarily
            Application.DoEvents()

        End Try

    End Function
#End Region

End Class
