Public Class Form_Main

#Region "Declarations"
    Public Const OPTS_FILE As String = "settings.ini"
    ''' <summary>
    ''' This ends in a backslash because it is joined directly to the file name.
    ''' </summary>
    Public Const LANG_DIR As String = "lang\"
    Public Const LANG_EXT As String = ".lng"
    Public Const LOG_FILE As String = "Oplisker.log"

    ''' <summary>
    ''' Keys are lowercase. Values read from the file are Strings, while defaults and menu toggles
    ''' store Booleans, so readers must accept both.
    ''' </summary>
    Public Options As New SortedList      ' Our configs. DO NOT modify them on runtime
    Protected Execute_Thread As Threading.Thread
    ''' <summary>
    ''' Set on the UI thread by Cancel and read by the worker's Catch.
    ''' </summary>
    Private Cancelled As Boolean = False


    ' --------------- Again... Declaring delegates ----------------
    ' Show or Hide Group1 (to be used with MyClass.Invoke())
    Delegate Sub D_SH_Group1(ByVal Show As Boolean)
    ' Show or Hide Group2 (to be used with MyClass.Invoke())
    Delegate Sub D_SH_Group2(ByVal Show As Boolean)
    ' Adjust ProgressBar's values (to be used with MyClass.Invoke())
    Delegate Sub D_AdjProgBar(ByVal max As Integer)
    Delegate Sub D_IncProgBar()
    ''' <summary>
    ''' Matches the two-argument RuntimeInfo overload, so it can be called through Invoke.
    ''' </summary>
    Delegate Sub D_RuntimeInfo(ByVal info As String, ByVal format As Integer)

#End Region

#Region "Functions N SUBs"

    ''' <summary>Gets boolean value for a log/ini string</summary>
    Public Function ReadBool(ByVal str As String) As Boolean
        ReadBool = False
        Select Case str.ToLower()
            Case "1", "true", "yes", "on", True.ToString.ToLower : ReadBool = True
            Case "0", "false", "no", "off", False.ToString.ToLower : ReadBool = False
            Case Else
                ReadBool = False
        End Select
    End Function

    ''' <summary>Returns boolean value of a boolean variable. Redundant ¬¬</summary>
    Public Function ReadBool(ByVal [bool] As Boolean) As Boolean
        Return [bool]
    End Function

    ''' <summary>Overloaded Overload :p</summary>
    Public Function ReadBool(ByVal obj As Object) As Boolean
        ' Nothing is checked first so that ToString is never called on it.
        ReadBool = (obj <> Nothing)
        If ReadBool Then ReadBool = ReadBool(obj.ToString)
    End Function

    ''' <summary>Reads a configuration file. A config file follows next format:
    ''' option=value         ;This is a comment
    ''' ;This row will not be loaded nor saved!
    ''' ;EoF
    ''' Yep, that`s an .ini file.</summary>
    ''' <param name="config_file">Path to the configuration file</param>
    ''' <returns>A sorted list, containing all valid configurations.</returns>
    Public Function GetConfig(ByVal config_file As String) As SortedList
        Dim slst As New SortedList()
        Dim sr As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(config_file)

        While sr.EndOfStream = False
            Dim row As String = sr.ReadLine.Trim
            ' Everything from the first ";" onward is dropped, so neither keys nor values can
            ' contain ";".
            If row.IndexOf(";") > -1 Then row = Strings.Left(row, row.IndexOf(";"))
            ' The "=" must come after at least one character, so rows without a key are skipped.
            ' The split is at the first "=", so a value may itself contain "=".
            If row.Length > 0 AndAlso row.IndexOf("=") > 0 Then
                ' Keys are lowercased and a repeated key overwrites the earlier one. For example,
                ' " Lang = es ;x" stores "lang" -> "es".
                slst(LCase(Strings.Left(row, row.IndexOf("=")).Trim)) = Strings.Right(row, row.Length - row.IndexOf("=") - 1).Trim
            End If
        End While

        sr.Dispose()
        sr.Close()
        Return slst
    End Function

    ''' <summary>Returns the integer value for a given string. Works with all integers values like "-1234..."
    ''' Discards all non-digit values.</summary>
    Public Function StrToInt(ByVal str As String) As Integer
        ' The first pass counts digits so that u starts at the power of ten of the first digit.
        ' For example, "-12a3" has three digits, so u = 2 and the result is 1*100 + 2*10 + 3 =
        ' 123, then -123 because the first character is "-". Non-digits are skipped, and an empty
        ' or digitless string gives 0. A value beyond Integer range raises an overflow when it is
        ' stored.
        StrToInt = 0
        If str.Length > 0 Then
            Dim ca() As Char = str.ToCharArray
            Dim u As Integer = -1
            Dim ch As Char
            For Each ch In ca
                Select Case ch
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9" : u += 1
                End Select
            Next

            If u > -1 Then
                For Each ch In ca
                    Select Case ch
                        ' A zero adds nothing but still uses up one power of ten.
                        Case "0" : u -= 1
                        Case "1" : StrToInt += 1 * 10 ^ u : u -= 1
                        Case "2" : StrToInt += 2 * 10 ^ u : u -= 1
                        Case "3" : StrToInt += 3 * 10 ^ u : u -= 1
                        Case "4" : StrToInt += 4 * 10 ^ u : u -= 1
                        Case "5" : StrToInt += 5 * 10 ^ u : u -= 1
                        Case "6" : StrToInt += 6 * 10 ^ u : u -= 1
                        Case "7" : StrToInt += 7 * 10 ^ u : u -= 1
                        Case "8" : StrToInt += 8 * 10 ^ u : u -= 1
                        Case "9" : StrToInt += 9 * 10 ^ u : u -= 1
                    End Select
                Next
                ' Only a "-" in the very first position makes the result negative.
                If ca(0) = "-" Then StrToInt *= -1
            End If
        End If
    End Function

    ''' <summary>Checks every configuration entry to ensure everyone is
    ''' given a value. If not it assigns it a default value.</summary>
    Public Sub CheckOptions()
        ' Missing keys get these defaults after either a fresh start or a file load.
        If Options("lang") Is Nothing Then Options("lang") = My.Application.Culture.Name.ToLowerInvariant
        ' Extensions are separated by colons and have no dot.
        If Options("file_types") Is Nothing Then Options("file_types") = "aac:aif:flac:iff:m4a:mid:midi" & _
            ":mp3:mpa:mpc:ogg:ra:ram:wav:wma" & _
            ":3gp:asf:asx:avi:divx:flv:mkv:mov:mp4:mpg:mpeg:qt:rm:rmvb:swf:wmv:xvid"
        If Options("file_name") Is Nothing Then Options("file_name") = ""
        ' Only absent keys are filled. A key present in the file with an empty value keeps that
        ' empty value.
        If Options("file_name_folder") Is Nothing Then Options("file_name_folder") = True
        If Options("relative") Is Nothing Then Options("relative") = True
        If Options("recursive") Is Nothing Then Options("recursive") = True
        If Options("1file") Is Nothing Then Options("1file") = False
        If Options("log") Is Nothing Then Options("log") = False
    End Sub

    ''' <summary>Loads our configuration files</summary>
    ''' <param name="LoadDefaults">If true it loads the default options (used for first start up).
    ''' If it is false and the file does not exists it simply loads the defaults so everybody is happy.</param>
    Public Sub LoadOptions(ByVal LoadDefaults As Boolean)
        Dim cfg_file As String = My.Application.Info.DirectoryPath & "\" & OPTS_FILE
        Options.Clear()
        If LoadDefaults = False Then
            ' LoadDefaults is reused to mean "no settings file found". The application folder is
            ' tried first, then the parent of the per-user data folder, the same order SaveOptions
            ' uses when writing.
            LoadDefaults = Not My.Computer.FileSystem.FileExists(cfg_file)
            If LoadDefaults = True Then
                cfg_file = My.Computer.FileSystem.GetParentPath(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData) _
                            & "\" & OPTS_FILE
                LoadDefaults = Not My.Computer.FileSystem.FileExists(cfg_file)
            End If
        End If
        If LoadDefaults = True Then
            MyClass.CheckOptions()
        Else
            Try

                Options = MyClass.GetConfig(cfg_file)
                MyClass.CheckOptions()

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName)
                ' Reloading with True never reads a file, so this retry cannot repeat.
                MyClass.LoadOptions(True)
            End Try
        End If
    End Sub

    ''' <summary>Loads our settings or default configuration.
    ''' No parameters, auto load. Ain`t that great?</summary>
    Public Sub LoadOptions()
        MyClass.LoadOptions(False)
    End Sub

    ''' <summary>Saves config files to disk, try, try harder, until you succeed !</summary>
    Public Sub SaveOptions()
        Dim fail As Short = 0
        Dim cfg_file As String = My.Application.Info.DirectoryPath & "\" & OPTS_FILE
        Dim info As String = String.Empty

        ' fail counts attempts: 0 is the application folder, 1 is the per-user folder, -1 means
        ' done. The message from the first failure is kept and shown together with the second one.
        While fail <> -1
            Try
                If fail = 1 Then cfg_file = My.Computer.FileSystem.GetParentPath(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData) & "\" & OPTS_FILE
                Dim sw As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(cfg_file, False)

                ' This header starts with ";", so GetConfig skips it on load. Comments in the file
                ' are never kept, and keys are written in SortedList order.
                sw.WriteLine(";Generated configuration file for {0} v{1}", Application.ProductName, Application.ProductVersion)
                Dim key As Object
                For Each key In Options.Keys
                    sw.WriteLine("{0}={1}", key, Options(key))
                Next
                ' GetConfig reads to the end of the stream and does not stop at this marker.
                sw.WriteLine(";EoF")

                sw.Flush()
                sw.Close()
                sw.Dispose()

                fail = -1
            Catch ex As Exception
                fail += 1
                If fail > 1 Then
                    MessageBox.Show(info & vbNewLine & ex.Message, Application.ProductName)
                    fail = -1
                Else
                    info &= ex.Message
                End If
            End Try
        End While

    End Sub

    ''' <summary>Loads a language file</summary>
    ''' <returns>A sorted list, containing all valid configurations.</returns>
    Public Function GetLang() As SortedList
        GetLang = New SortedList()
        Try
            ' The default language is the culture name in lowercase. For example, culture "es-ES"
            ' looks for lang\es-es.lng.
            Dim lng_file As String = My.Application.Info.DirectoryPath & "\" & LANG_DIR & Options("lang") & LANG_EXT
            If My.Computer.FileSystem.FileExists(lng_file) Then
                GetLang = MyClass.GetConfig(lng_file)
            Else
                ' This overwrites the stored language, so a later SaveOptions keeps "en". If the
                ' "en" file is missing too, the error is shown and an empty list is returned, so
                ' every lookup gives Nothing.
                Options("lang") = "en"
                lng_file = My.Application.Info.DirectoryPath & "\" & LANG_DIR & Options("lang") & LANG_EXT
                GetLang = MyClass.GetConfig(lng_file)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName)
        End Try

    End Function
    ''' <summary>Loads language files on the form</summary>
    Public Sub LoadGUILang()
        Try

            Dim lang As New SortedList   ' Our language constants
            lang = MyClass.GetLang()
            ' Written in linear order so makng changes seem more simple (and better) just in case
            FileToolStripMenuItem.Text = lang("menu_file")
            FileOpenLogToolStripMenuItem.Text = lang("menu_file_openlog")
            FileExitToolStripMenuItem.Text = lang("menu_file_exit")
            ToolsToolStripMenuItem.Text = lang("menu_tools")
            ToolsOptionsToolStripMenuItem.Text = lang("menu_tools_options") & "..."
            HelpToolStripMenuItem.Text = lang("menu_help")
            HelpAboutToolStripMenuItem.Text = lang("menu_help_about") & "..."

            RecursiveToolStripMenuItem.Text = lang("menu_tools_recursive")
            File4AllToolStripMenuItem.Text = lang("menu_tools_1file")
            LogToolStripMenuItem.Text = lang("menu_tools_log")

            Lb_Info.Text = lang("lb_path")
            Bt_OK.Text = lang("bt_ok")
            Bt_Cancel.Text = lang("bt_cancel")

            Form_Options.Text = lang("menu_tools_options")
            Form_Options.Lb_Lang.Text = lang("lb_lang")
            Form_Options.LB_Ext.Text = lang("lb_ext")
            Form_Options.Lb_Filename.Text = lang("lb_filename")
            Form_Options.CkB_FileName.Text = lang("ckb_filename")
            Form_Options.CkB_Relative.Text = lang("ckb_relative")
            Form_Options.BT_Defaults.Text = lang("bt_defaults")
            Form_Options.BT_Apply.Text = lang("bt_apply")
            Form_Options.BT_OK.Text = lang("bt_ok")
            Form_Options.BT_Cancel.Text = lang("bt_cancel")
            Form_Options.Link_ExtAudio.Text = lang("link_extaudio")
            Form_Options.Link_ExtVideo.Text = lang("link_extvideo")

            Form_About.Text = lang("menu_help_about")
            ' The "{0}" stays in the label text as a placeholder.
            Form_About.Lb_Info.Text = lang("musicpowered") & " {0}"
            Form_About.Lb_Updates.Text = lang("updates")
            ' A missing key gives Nothing, so this line is simply left out.
            If lang("translatedby") <> Nothing Then Form_About.Lb_Info.Text &= vbNewLine & lang("translatedby")
            Form_About.Lb_Info.Text &= vbNewLine & lang("license") & " GNU GPL"

        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName)
        End Try
    End Sub

    ''' <summary>Shows or Hides first group of elements.</summary>
    ''' <param name="show">True to show the elements, false to hide them</param>
    Public Sub SH_Group1(ByVal Show As Boolean)
        If Show Then MyClass.RuntimeInfo(MyClass.GetLang()("lb_path"))
        If Show Then Me.Cursor = Cursors.Default
        Tb_Path.Visible = Show
        Bt_Browse.Visible = Show
        Bt_OK.Visible = Show
        MenuStrip.Visible = Show
        ' When started with a folder argument, the form closes as soon as the controls come back
        ' after a run, a cancel or an error.
        If Show And My.Application.CommandLineArgs.Count > 0 Then Me.Close()
    End Sub

    ''' <summary>Shows or Hides second group of elements.</summary>
    ''' <param name="show">True to show the elements, false to hide them</param>
    Public Sub SH_Group2(ByVal Show As Boolean)
        If Show Then MyClass.RuntimeInfo(MyClass.GetLang()("lb_progress"))
        If Show Then Me.Cursor = Cursors.AppStarting
        ProgressBar.Visible = Show
        Bt_Cancel.Visible = Show
    End Sub

    ''' <summary>Saves information on the log file</summary>
    ''' <param name="Info">What do you whant to log?</param>
    Public Sub WriteLog(ByVal Info As String)
        Dim lf As String = My.Application.Info.DirectoryPath & "\" & LOG_FILE

        Dim fail As Short = 0
        Dim msg As String = ""

        While fail <> -1
            Try
                If fail = 1 Then lf = My.Computer.FileSystem.GetParentPath(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData) & "\" & LOG_FILE
                ' True appends, so each call adds a line. The file is opened and closed on every
                ' call.
                Dim sw As New System.IO.StreamWriter(lf, True)
                sw.WriteLine(Info)

                sw.Flush()
                sw.Dispose()
                sw.Close()
                sw = Nothing

                fail = -1
            Catch ex As Exception
                fail += 1
                If fail > 1 Then
                    MessageBox.Show(msg & vbNewLine & ex.Message, Application.ProductName)
                    fail = -1
                Else
                    msg &= ex.Message
                End If
            End Try
        End While

    End Sub

    ''' <summary>Looks for Log file and deletes it</summary>
    Public Sub DeleteLog()
        ' Only one log is deleted: the one in the application folder if it exists, otherwise the
        ' per-user one.
        Dim lf As String = My.Application.Info.DirectoryPath & "\" & LOG_FILE
        If Not (My.Computer.FileSystem.FileExists(lf)) Then
            lf = My.Computer.FileSystem.GetParentPath(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData) & "\" & LOG_FILE
        End If
        If My.Computer.FileSystem.FileExists(lf) Then
            My.Computer.FileSystem.DeleteFile(lf)
        End If
    End Sub

    ''' <summary>Grow, Grow, Grow free bar, you`re useful to me and I love yo!</summary>
    ''' <param name="max">Maximum value the ProgressBar can have. Why it was not implemented in the first control?</param>
    Public Sub AdjProgBar(ByVal max As Integer)
        ProgressBar.Minimum = 0
        ProgressBar.Value = 0
        ' With max 0 (no matching files) the bar stays empty. PerformStep never goes past Maximum.
        ProgressBar.Maximum = max
        ProgressBar.Step = 1
    End Sub

    ''' <summary>Increments ProgressBar's value by 1</summary>
    Public Sub IncProgBar()
        ProgressBar.PerformStep()
    End Sub

    ''' <summary>Creates the playlist file for the filenames specified in "Files"
    ''' If file_name_folder option is set to true, file_name will be ignored</summary>
    ''' <param name="Dir">The folder</param>
    ''' <param name="Files">List of files to be writen</param>
    ''' <returns>True is playlist was created, False otherwise</returns>
    Public Function CreateFile(ByVal Dir As String, ByVal Files As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
        CreateFile = False

        Dim IP_Delegate As New D_IncProgBar(AddressOf Me.IncProgBar)

        ' Only one trailing separator is removed, so the last Split element is the folder name and
        ' the "Dir\" prefix matches. For example, "C:\Music\" gives "Music.m3u".
        If Dir.LastIndexOf(IO.Path.DirectorySeparatorChar) = (Dir.Length - 1) Then Dir = Dir.Substring(0, Dir.Length - 1)
        ' An empty file list writes no playlist, so folders without matching files get none.
        If My.Computer.FileSystem.DirectoryExists(Dir) And Files.Count > 0 Then
            Dim FileName As String = ""
            ' CType here accepts the "True"/"False" text that SaveOptions writes, as well as
            ' Boolean values.
            If CType(Options("file_name_folder"), Boolean) Then
                Dim pth() As String = Dir.Split(IO.Path.DirectorySeparatorChar)
                FileName = pth(UBound(pth))
            Else : FileName = CType(Options("file_name"), String)
            End If
            FileName &= ".m3u"
            If CType(Options("log"), Boolean) Then WriteLog("Entering directory: " & Dir)
            If CType(Options("log"), Boolean) Then WriteLog("Writing file: " & FileName)
            Dim sw As System.IO.StreamWriter = _
                    My.Computer.FileSystem.OpenTextFileWriter(Dir & "\" & FileName, False, System.Text.Encoding.Default)
            ' A cancel aborts this thread, often inside the loop, so the playlist is closed in Finally.
            Try
                Dim FilePath As String = ""
                Dim File As String
                For Each File In Files
                    If CType(Options("relative"), Boolean) Then
                        ' For example, with Dir "C:\Music" and File "C:\Music\Rock\a.mp3", the line
                        ' written is "Rock\a.mp3".
                        FilePath = Replace(File, Dir & IO.Path.DirectorySeparatorChar, "")
                    Else : FilePath = File
                    End If
                    If CType(Options("log"), Boolean) Then WriteLog(String.Format("Writing inside file ({0}): {1}", Dir & "\" & FileName, FilePath))
                    sw.WriteLine(FilePath)
                    ' CreateFile runs on the worker thread, so each progress step goes through Invoke.
                    MyClass.Invoke(IP_Delegate)
                Next
            Finally
                sw.Flush()
                sw.Dispose()
                sw.Close()
            End Try
            CreateFile = True
        End If
    End Function

    ''' <summary>Sets the content of our label according to LANG file</summary>
    ''' <param name="info">Current information about what the app is doing (treated as state)</param>
    ''' <param name="format">How to format the info. Can be 0 (default), 1 "working on:" , 2 "selected path"</param>
    Public Sub RuntimeInfo(ByVal info As String)
        RuntimeInfo(info, 0)
    End Sub
    Public Sub RuntimeInfo(ByVal info As String, ByVal format As Integer)
        Select Case format
            Case 1 : Lb_Info.Text = String.Format("{0}: {1}...", MyClass.GetLang()("lb_progress"), info)
            ' The three line feeds leave blank lines between the heading and the message.
            Case 2 : Lb_Info.Text = String.Format("{0}:" & vbLf & vbLf & vbLf & "{1}", MyClass.GetLang()("lb_path"), info)
            Case Else : Lb_Info.Text = info
        End Select
    End Sub

    ''' <summary>Execute!</summary>
    Public Sub DoIt()
        ' DoIt runs on the worker thread, so the path box is read once, through Invoke.
        Dim Folder As String = CStr(Me.Invoke(New Func(Of String)(Function() Tb_Path.Text)))
        If Folder.Length > 0 Then
            Dim SH_G1_Delegate As New D_SH_Group1(AddressOf Me.SH_Group1)   ' Delegate to Show or Hide Group 1
            Dim SH_G2_Delegate As New D_SH_Group2(AddressOf Me.SH_Group2)   ' Delegate to Show or Hide Group 2
            Dim AdjPB_Delegate As New D_AdjProgBar(AddressOf Me.AdjProgBar) ' Delegate to Adjust ProgressBar values
            Dim RI_Delegate As New D_RuntimeInfo(AddressOf Me.RuntimeInfo)  ' Delegate to Adjust Runtime information
            ' Resets the bar to 0 before the file count is known.
            Me.Invoke(AdjPB_Delegate, 1)                                    ' Minimum delegate call, so the bar exists
            Me.Invoke(SH_G1_Delegate, False)
            Me.Invoke(SH_G2_Delegate, True)

            If CType(Options("log"), Boolean) Then
                ' The log is deleted at the start of every logged run, so it only ever holds the
                ' last run.
                DeleteLog()
                Dim ops As String = ""
                Dim key As Object
                For Each key In Options.Keys
                    ops &= key & "(" & Options(key) & ") "
                Next
                Me.WriteLog("----- BoF -----" + vbNewLine + "Date: " + Now.ToString("yyyy-MM-dd HH:mm:ss") + vbNewLine + "Options: " + ops)
            End If
            Dim MaxNFiles As Integer = 0
            Dim mstart As DateTime = Now
            Try
                Dim SO As FileIO.SearchOption = FileIO.SearchOption.SearchTopLevelOnly
                If CBool(Options("recursive")) Then SO = FileIO.SearchOption.SearchAllSubDirectories

                ' Generating file extensions
                Dim extensions() As String = Options("file_types").ToString.Split(":")
                Dim i As Integer
                For i = 0 To UBound(extensions)
                    ' For example, "mp3:ogg" becomes "*.mp3" and "*.ogg".
                    extensions(i) = "*." & extensions(i)
                Next

                ' Phase 1 of 2: Counting Files to process (if any)
                Me.Invoke(RI_Delegate, MyClass.GetLang()("info_genindex"), 1)
                ' Phase 1 walks the folders once just to count. Phase 2 gives one progress step
                ' per file written, and each file is seen exactly once: the same search in
                ' one-file mode, or the root's top level plus each subfolder's top level
                ' otherwise. So the bar ends full unless files change between the two walks.
                MaxNFiles = (My.Computer.FileSystem.GetFiles(Folder, SO, extensions).Count)
                Me.Invoke(AdjPB_Delegate, MaxNFiles)                        ' Adjust progress bar exact value
                Me.Invoke(RI_Delegate, MyClass.GetLang()("info_genfile"), 1)

                ' Phase 2 of 2: Creating files
                If CBool(Options("1file")) Then
                    CreateFile(Folder, My.Computer.FileSystem.GetFiles(Folder, SO, extensions))
                Else
                    ' The root folder always gets its own playlist, even when not recursive.
                    CreateFile(Folder, My.Computer.FileSystem.GetFiles(Folder, FileIO.SearchOption.SearchTopLevelOnly, extensions))
                    If CBool(Options("recursive")) Then
                        ' This only runs when recursive, so SO lists every nested folder.
                        Dim dirs As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetDirectories(Folder, SO)
                        For Each direc As String In dirs
                            CreateFile(direc, My.Computer.FileSystem.GetFiles(direc, FileIO.SearchOption.SearchTopLevelOnly, extensions))
                        Next
                    End If
                End If
            Catch ex As Exception
                ' Cancel sets Cancelled before it aborts this thread, so the abort exception
                ' caught here shows no message box. That exception is raised again when this Catch
                ' ends, so after a cancel none of the lines below run.
                If Cancelled = False Then MessageBox.Show(ex.Message, Application.ProductName)
                If CBool(Options("log")) Then Me.WriteLog("! " + ex.Message + vbNewLine + "Date: " + Now.ToString("yyyy-MM-dd HH:mm:ss") + vbNewLine + "----- EoF -----")
                Me.Invoke(SH_G1_Delegate, True)
                If Me.IsDisposed Then Exit Sub              ' A command-line run has closed the form
                Me.Invoke(SH_G2_Delegate, False)
                Exit Sub                                    ' The summary below is for a run without errors
            End Try

            Dim mlapsed As TimeSpan = (Now - mstart)
            mstart = Nothing
            If CBool(Options("log")) Then Me.WriteLog("Date: " + Now.ToString("yyyy-MM-dd HH:mm:ss") + vbNewLine + "----- EoF -----")
            Me.Invoke(SH_G1_Delegate, True)
            If Me.IsDisposed Then Exit Sub                  ' A command-line run has closed the form
            Me.Invoke(SH_G2_Delegate, False)

            ' Guards the files-per-second division below against zero.
            If mlapsed.TotalMilliseconds > 0 Then
                ' For example, an elapsed time of "00:00:03.1234567" is shown as "00:00:03.123".
                Dim msg As String = String.Format(MyClass.GetLang()("info_process"), MaxNFiles, mlapsed.ToString("hh\:mm\:ss\.fff"))
                ' For example, 250 files in 2000 ms gives 250 * 1000 / 2000 = 125 files per
                ' second.
                msg &= vbLf & String.Format(MyClass.GetLang()("info_speed"), Math.Round((MaxNFiles * 1000) / mlapsed.TotalMilliseconds))
                Me.Invoke(RI_Delegate, msg, 2)
            End If

        End If
    End Sub
#End Region

#Region "Form Event Handlers"

    ''' <summary>Form_Main_Load</summary>
    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Options must be loaded before the language, because GetLang reads Options("lang").
        MyClass.LoadOptions()
        MyClass.LoadGUILang()    ' Load every language constant
        Me.Icon = My.Resources.icon
        MyClass.SH_Group2(False)
        Try
            ' ReadBool(Object) handles both the Boolean defaults and the "True"/"False" strings
            ' written to and read back from the ini file.
            RecursiveToolStripMenuItem.Checked = MyClass.ReadBool(Options("recursive"))
            File4AllToolStripMenuItem.Checked = MyClass.ReadBool(Options("1file"))
            LogToolStripMenuItem.Checked = MyClass.ReadBool(Options("log"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName)
        End Try
        If My.Application.CommandLineArgs.Count > 0 Then
            ' The first argument is taken as the folder, and the run starts right away.
            Tb_Path.Text = My.Application.CommandLineArgs(0)
            Bt_OK_Click(sender, e)
        End If
    End Sub

    ''' <summary>When the form is activated</summary>
    Private Sub Form_Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' CanFocus is only true for a shown and enabled window, so only open dialogs are brought
        ' forward.
        If Form_Options.CanFocus = True Then Form_Options.Focus()
        If Form_About.CanFocus = True Then Form_About.Focus()
    End Sub

    ''' <summary>MenuStrip/File/Exit have been clicked</summary>
    Private Sub FileExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>MenuStrip/Tools/Options have been clicked</summary>
    Private Sub ToolsOptionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolsOptionsToolStripMenuItem.Click
        Form_Options.Show()
    End Sub
    
    ''' <summary>Browse Folder</summary>
    Private Sub Bt_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_Browse.Click
        If FolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then Me.Tb_Path.Text = FolderBrowser.SelectedPath
    End Sub

    ''' <summary>MenuStrip/Help/About have been clicked</summary>
    Private Sub HelpAboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpAboutToolStripMenuItem.Click
        Form_About.Show()
    End Sub

    ''' <summary>MenuStrip/Tools/Recursive have been checked</summary>
    Private Sub RecursiveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecursiveToolStripMenuItem.Click
        ' CheckOnClick has already toggled Checked, so this stores the new state and saves it at
        ' once.
        Options("recursive") = RecursiveToolStripMenuItem.Checked
        MyClass.SaveOptions()
    End Sub

    ''' <summary>MenuStrip/Tools/File4All have been checked</summary>
    Private Sub File4AllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles File4AllToolStripMenuItem.Click
        Options("1file") = File4AllToolStripMenuItem.Checked
        MyClass.SaveOptions()
    End Sub

    ''' <summary>MenuStrip/Tools/Log have been checked</summary>
    Private Sub LogToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogToolStripMenuItem.Click
        Options("log") = LogToolStripMenuItem.Checked
        MyClass.SaveOptions()
    End Sub

    ''' <summary>File Drag-Drop (1) Determine the source file path</summary>
    Private Sub Form_Main_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' Without setting Effect, the drop is refused.
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Link
    End Sub

    ''' <summary>File Drag-Drop (2) Do Something If Filed Has Been Dropped</summary>
    Private Sub Form_Main_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
            ' A single dropped folder is used as is. Files or several items use the parent of the
            ' first item, for example "C:\Music\a.mp3" gives "C:\Music".
            If My.Computer.FileSystem.DirectoryExists(files(0)) And files.Length < 2 Then
                Tb_Path.Text = files(0)
            Else
                Tb_Path.Text = My.Computer.FileSystem.GetParentPath(files(0))
            End If
        End If
    End Sub

    ''' <summary>MenuStrip/File/OpenLog have been clicked</summary>
    Private Sub FileOpenLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileOpenLogToolStripMenuItem.Click
        Dim lf As String = My.Application.Info.DirectoryPath & "\" & LOG_FILE
        If Not (My.Computer.FileSystem.FileExists(lf)) Then
            lf = My.Computer.FileSystem.GetParentPath(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData) & "\" & LOG_FILE
        End If
        If My.Computer.FileSystem.FileExists(lf) Then
            Help.ShowHelp(Me, lf)
        Else : MessageBox.Show(MyClass.GetLang()("info_nolog"), Application.ProductName)
        End If
    End Sub

    ''' <summary>Be nice, let the user change its mind</summary>
    Private Sub Bt_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Bt_Cancel.Click
        Cancelled = True
        RuntimeInfo(GetLang()("bt_cancel"))
        ' The Cancel button is visible only during a run, so Execute_Thread is already set here.
        Execute_Thread.Abort()
        SH_Group1(True)
        SH_Group2(False)
    End Sub

    ''' <summary>Runs the main process</summary>
    Private Sub Bt_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bt_OK.Click
        Cancelled = False
        Execute_Thread = New Threading.Thread(AddressOf DoIt)
        ' As a background thread, an unfinished run does not keep the process alive after the form
        ' closes.
        Execute_Thread.IsBackground = True
        ' The apartment state has to be set before Start.
        Execute_Thread.TrySetApartmentState(Threading.ApartmentState.MTA)
        Execute_Thread.Start()
    End Sub

#End Region

End Class
