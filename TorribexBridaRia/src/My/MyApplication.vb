Imports System
Imports System.IO
Imports System.Threading
Imports System.Web
Imports System.Xml.Serialization
Imports Torribex.BridaRia.FormMain
Namespace My
    Partial Friend Class MyApplication
        Public Const ApplicationID As String = "Wi0"
        ''' <summary>
        ''' Deletes what an earlier update left in the startup folder: version.txt, update.zip and
        ''' the update folder with everything in it. Each delete has its own Try, so a file that is
        ''' locked or already gone does not stop the others, and any error is dropped.
        ''' </summary>
        Private Sub RemoveExcessFiles()
            Try
                Dim f = New IO.FileInfo(System.Windows.Forms.Application.StartupPath & "/version.txt") : If f.Exists Then f.Delete()
            Catch ex As Exception
            End Try
            Try
                Dim f = New IO.FileInfo(System.Windows.Forms.Application.StartupPath & "/update.zip") : If f.Exists Then f.Delete()
            Catch ex As Exception
            End Try
            Try
                Dim f = New IO.DirectoryInfo(System.Windows.Forms.Application.StartupPath & "/update/") : If f.Exists Then f.Delete(True)
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Asks svc.GetNews for items, passing the running version, the stored user name and the
        ''' product name. Each item is an Object array whose element 0 is a kind, compared
        ''' lower-cased, and whose element 1 is its payload. Items are handled in order. An empty
        ''' array is skipped and an unknown kind does nothing. Exceptions are not caught here; they
        ''' reach the Try in MyApplication_Startup.
        ''' </summary>
        Private Sub CheckForNews()
            ' With no network the whole check is skipped, updates included.
            If My.Computer.Network.IsAvailable Then
                Dim newsData As New List(Of Object())(svc.GetNews(My.Application.Info.Version.ToString, My.Settings.Username, My.Application.Info.ProductName))
                For Each newsItem In newsData
                    If newsItem.Length > 0 Then
                        If newsItem(0).ToString.ToLower = "update" Then
                            ' Element 1 is the new version text, formatted into the dialog's
                            ' label. Only OK starts the download.
                            Dim dlg = New FormUpdateAvaliableDialog(newsItem(1).ToString)
                            If dlg.ShowDialog = DialogResult.OK Then
                                'Download then apply patch
                                Try
                                    ' The loading dialog is shown modeless on this same thread, so
                                    ' the DoEvents calls below are what let it repaint during the
                                    ' download.
                                    Dim loading As New FormLoadingDialog
                                    loading.ShowInTaskbar = True
                                    loading.ProgressBar1.Style = ProgressBarStyle.Continuous
                                    loading.StartPosition = FormStartPosition.CenterScreen
                                    loading.Show()
                                    My.Application.DoEvents()
                                    ' svc.GetFiles returns entries of the form name|size, with the
                                    ' size in hexadecimal; "a.bin|1A00" is 6656 bytes. The sizes
                                    ' are summed first so progress can be reported against the
                                    ' whole download.
                                    Dim files = New List(Of String)(svc.GetFiles)
                                    Dim totalSize As UInteger : For Each s In files
                                        Dim size = UInt32.Parse(s.Split("|")(1), Globalization.NumberStyles.HexNumber)
                                        totalSize += size
                                    Next
                                    Dim d As New IO.DirectoryInfo(System.Windows.Forms.Application.StartupPath & "/upgrade/") : If Not d.Exists Then d.Create()
                                    ' Ring buffer of the tick counts at which the last 16 chunk
                                    ' requests began. pointer is the slot for the next one and
                                    ' wraps at 16. The buffer keeps its contents across files, so
                                    ' the rate carries over from one file to the next.
                                    Dim chunkTimes = New Integer(15) {}
                                    Dim pointer = 0
                                    Dim dataDone As UInteger
                                    For Each entry In files
                                        Dim fileName = entry.Split("|")(0)
                                        Dim fileSize = UInt32.Parse(entry.Split("|")(1), Globalization.NumberStyles.HexNumber)
                                        ' Shows the name without a trailing .yaz0 and the declared
                                        ' size in KB; 6656 bytes shows as 6.50KB.
                                        loading.Label2.Text = $"{If(fileName.EndsWith(".yaz0"), fileName.Substring(0, fileName.Length - 5), fileName)} ({CDbl(fileSize) / 1024:########0.00}KB)"
                                        Dim c = 0
                                        Dim ms As New MemoryStream
                                        Dim chunk() As Byte
                                        Do
                                            ' A slot is nonzero only once 16 requests have been
                                            ' made, and it then holds the time of the request 16
                                            ' back. The rate is 16 × 4096 bytes over that many
                                            ' milliseconds, that is bytes per millisecond, so 16
                                            ' chunks in 800 ms shows 81.92. The division is
                                            ' floating point, so a diff of 0 gives infinity, not
                                            ' an exception.
                                            If chunkTimes(pointer) <> 0 Then
                                                Dim diff = Environment.TickCount - chunkTimes(pointer)
                                                Dim rate = chunkTimes.Length * &H1000 / diff
                                                loading.Label3.Text = $"{rate:######0.00}KBps"
                                            End If
                                            chunkTimes(pointer) = Environment.TickCount
                                            ' Requests chunk c of the file; every full chunk is
                                            ' &H1000 (4096) bytes.
                                            chunk = svc.GetFile(fileName, c)
                                            ' Counts the whole files already done plus c full
                                            ' chunks of this one; c does not yet count the chunk
                                            ' just received. With totalSize 10000, dataDone 4000
                                            ' and c 1 this is 80.96, which is set as 81.
                                            loading.ProgressBar1.Value = ((dataDone + (c * &H1000)) / totalSize) * 100
                                            ms.Write(chunk, 0, chunk.Length)
                                            ' DoEvents keeps the dialog responsive, and the short
                                            ' sleep spaces out the requests.
                                            My.Application.DoEvents()
                                            Thread.Sleep(2)
                                            c += 1
                                            pointer += 1
                                            pointer = pointer Mod chunkTimes.Length
                                        Loop While chunk.Length = &H1000
                                        chunk = ms.ToArray
                                        'Check for Yaz0
                                        If SZS.IsYaz0(chunk) Then
                                            'decode yaz0
                                            chunk = SZS.decodeAll(chunk, chunk.Length)
                                            'de-uglify
                                            If fileName.ToLower.EndsWith(".yaz0") Then fileName = fileName.Substring(0, fileName.Length - 5)
                                        End If
                                        ' The target path is resolved against the upgrade folder.
                                        ' That folder gets a trailing separator so that a sibling
                                        ' such as upgrade2 cannot pass the prefix test. A name
                                        ' like ../x.exe resolves outside the folder and is
                                        ' rejected with an IOException.
                                        Try
                                            Dim basePath = Path.GetFullPath(d.FullName)
                                            If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString) Then basePath &= Path.DirectorySeparatorChar.ToString
                                            Dim target = Path.GetFullPath(Path.Combine(basePath, fileName))
                                            If Not target.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                                                Throw New IOException("Invalid file name: " & fileName)
                                            End If
                                            ' FileMode.Create overwrites any file of the same name
                                            ' already there.
                                            Dim f = New FileStream(target, FileMode.Create)
                                            f.Write(chunk, 0, chunk.Length)
                                            f.Close()
                                        Catch ex As Exception
                                            ' Any failure while writing one file ends the process
                                            ' with code &H3F, and files not yet reached are never
                                            ' written.
                                            MessageBox.Show(ex.Message)
                                            Environment.Exit(&H3F)
                                        End Try
                                        Thread.Sleep(100)
                                        ' Progress advances by the declared hex size, not by the
                                        ' number of bytes actually received.
                                        dataDone += fileSize
                                    Next
                                    ' Once every file is written, setup.exe in the upgrade folder
                                    ' is started and this process exits with code &H83, so startup
                                    ' goes no further.
                                    loading.Close()
                                    My.Application.DoEvents()
                                    Process.Start(d.FullName & "/setup.exe")
                                    Environment.Exit(&H83)
                                Catch ex As Exception
                                    ' Any other failure in the download, such as a bad size entry
                                    ' or a failed request, shows its message and exits with code
                                    ' &H3B.
                                    MessageBox.Show(ex.Message)
                                    Environment.Exit(&H3B)
                                End Try
                            End If
                        ElseIf newsItem(0).ToString.ToLower = "alert" Then
                            ' Informational kinds show the payload and go on to the next item.
                            MessageBox.Show(newsItem(1),
                                            My.Application.Info.Title,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Information)
                        ElseIf newsItem(0).ToString.ToLower = "warning" Then
                            MessageBox.Show(newsItem(1),
                                            My.Application.Info.Title,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Warning)
                        ElseIf newsItem(0).ToString.ToLower = "error" Then
                            MessageBox.Show(newsItem(1),
                                            My.Application.Info.Title,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Error)
                            ' Error kinds end the process with code 0 after the message, so later
                            ' items are never handled.
                            Environment.Exit(0)
                            'rlocalized
                        ElseIf newsItem(0).ToString.ToLower = "ralert" Then
                            ' Kinds that start with r treat the payload as a key for
                            ' Localization.GetString rather than as literal text.
                            MessageBox.Show(Localization.GetString(newsItem(1)),
                                            My.Application.Info.Title,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Information)
                        ElseIf newsItem(0).ToString.ToLower = "rwarning" Then
                            MessageBox.Show(Localization.GetString(newsItem(1)),
                                            My.Application.Info.Title,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Warning)
                        ElseIf newsItem(0).ToString.ToLower = "rerror" Then
                            MessageBox.Show(Localization.GetString(newsItem(1)),
                                            My.Application.Info.Title,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Error)
                            Environment.Exit(0)
                        End If
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Tracks in My.Settings.USBGeckoDLLs whether FTD2XX_NET.dll, FTD2XX.dll and
        ''' USBGeckoDotNet.dll are all present. The paths are relative, so they resolve against the
        ''' current directory, which MyApplication_Startup sets to the startup path before calling
        ''' this. A message appears only when the state changes between present and missing. The
        ''' stored flag then stops the message from repeating on later starts.
        ''' </summary>
        Private Sub CheckUSBGecko()
            Dim fi As New FileInfo("FTD2XX_NET.dll")
            If Not fi.Exists Then
                If My.Settings.USBGeckoDLLs Then
                    MessageBox.Show(Localization.GetString("usbGeckoDLLNo"),
                                    "SZS Modifier",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                    My.Settings.USBGeckoDLLs = False
                    My.Settings.Save()
                End If
                ' The first missing DLL ends the check, so the remaining ones are not looked at.
                Return
            End If
            fi = New FileInfo("FTD2XX.dll")
            If Not fi.Exists Then
                If My.Settings.USBGeckoDLLs Then
                    MessageBox.Show(Localization.GetString("usbGeckoDLLNo"),
                                    "SZS Modifier",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                    My.Settings.USBGeckoDLLs = False
                    My.Settings.Save()
                End If
                Return
            End If
            fi = New FileInfo("USBGeckoDotNet.dll")
            If Not fi.Exists Then
                If My.Settings.USBGeckoDLLs Then
                    MessageBox.Show(
                        Localization.GetString("usbGeckoDLLNo"),
                        "SZS Modifier",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information
                    ) : My.Settings.USBGeckoDLLs = False : My.Settings.Save()
                End If
                Return
            End If
            ' Reached only when all three DLLs exist.
            If Not My.Settings.USBGeckoDLLs Then
                MessageBox.Show(Localization.GetString("usbGeckoDLLYes"),
                                "SZS Modifier",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                My.Settings.USBGeckoDLLs = True
                My.Settings.Save()
            End If
        End Sub
        ''' <summary>
        ''' On the first run the name of the current UI culture is stored; later runs apply the
        ''' stored culture instead.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If My.Settings.Culture = "" Then
                My.Settings.Culture = My.Application.UICulture.Name
            Else
                My.Application.ChangeUICulture(My.Settings.Culture)
            End If
            ' Set before the calls below so that relative paths, such as the DLL names in
            ' CheckUSBGecko, resolve in the program folder whatever folder the program was
            ' launched from.
            Environment.CurrentDirectory = System.Windows.Forms.Application.StartupPath
            SZSXml.LoadAll()
            RemoveExcessFiles()
            CheckUSBGecko()
            ' Any exception from the news check, network errors included, is dropped so startup
            ' goes on. The Environment.Exit calls inside the check still end the process.
            Try
                CheckForNews()
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Handles exceptions that nothing else caught. Only the exact type FileNotFoundException,
        ''' not a subclass, gets the short FNF message and keeps the application running. Every
        ''' other exception is shown in full, logged and reported, and then ends the process with
        ''' code 1.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If e.Exception.GetType Is GetType(FileNotFoundException) Then
                MsgBox(Localization.GetString("FNF"), MsgBoxStyle.Critical) : e.ExitApplication = False
                Return
            End If
            MessageBox.Show(e.Exception.ToString)
            Try
                ' FileMode.Create replaces the log on each crash, so it holds only the latest
                ' exception.
                Dim f As New FileStream(My.Application.Info.DirectoryPath & "\Error Log.log", FileMode.Create)
                Dim s As New StreamWriter(f)
                s.AutoFlush = True
                ' Times are written in UTC.
                s.WriteLine("Exception occured: " & DateTime.UtcNow.ToLongTimeString & " " & DateTime.UtcNow.ToLongDateString)
                s.WriteLine(e.Exception.Message)
                s.WriteLine(e.Exception.StackTrace)
                s.Close()
                f.Close()
                ' Sending the report is best effort; if it fails, the CritEx message is still
                ' shown.
                Try
                    svc.ReportError(System.Text.Encoding.UTF8.GetBytes("Exception occured: " & DateTime.UtcNow.ToLongTimeString & " " & DateTime.UtcNow.ToLongDateString & vbCr &
                                e.Exception.Message & e.Exception.StackTrace))
                Catch ex As Exception
                End Try
                MessageBox.Show(
                    Localization.GetString("CritEx"),
                    "Unhandled exception",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error,
                    MessageBoxDefaultButton.Button1)
            Catch ex As Exception
                ' Reached when the log cannot be written. No report is sent in that case, and
                ' CritExS is shown instead.
                MessageBox.Show(
                    Localization.GetString("CritExS"),
                    "Unhandled exception",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error,
                    MessageBoxDefaultButton.Button1)
            End Try
            ' Exits with code 1 whichever message was shown.
            Environment.Exit(1)
        End Sub
    End Class
End Namespace
