''' <summary>What the tests share: settings.ini and Oplisker.log beside the exe are removed before
''' each test, and each test gets a music tree of its own.</summary>
Public MustInherit Class AppTest
    Implements IDisposable

    Protected Shared ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory
    Protected Shared ReadOnly IniFile As String = IO.Path.Combine(AppDir, Form_Main.OPTS_FILE)
    Protected Shared ReadOnly LogFile As String = IO.Path.Combine(AppDir, Form_Main.LOG_FILE)
    ''' <summary>A folder holding a.mp3 and notes.txt, rock/b.ogg, rock/live/c.flac and empty/readme.txt.</summary>
    Protected ReadOnly Root As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Protected Sub New()
        IO.File.Delete(IniFile)
        IO.File.Delete(LogFile)
        For Each file As String In {"a.mp3", "notes.txt", "rock/b.ogg", "rock/live/c.flac", "empty/readme.txt"}
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.Combine(Root, file)))
            IO.File.WriteAllText(IO.Path.Combine(Root, file), "")
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Root, True)
    End Sub

    ''' <summary>The default Form_Main with its window handle and options, as Form_Main_Load leaves it.</summary>
    Protected Function Main() As Form_Main
        Dim form As Form_Main = Global.Oplisker.My.Forms.Form_Main
        Dim handle As IntPtr = form.Handle
        form.LoadOptions()
        Return form
    End Function

    ''' <summary>Runs Main on Root with the options given as key, value pairs.</summary>
    Protected Sub Run(ByVal ParamArray options() As Object)
        Dim form As Form_Main = Main()
        For i As Integer = 0 To options.Length - 1 Step 2
            form.Options(options(i)) = options(i + 1)
        Next
        form.Tb_Path.Text = Root
        form.DoIt()
    End Sub

    ''' <summary>The sorted lines of the playlist at a path below Root, or Nothing when there is none.</summary>
    Protected Function Playlist(ByVal path As String) As String()
        path = IO.Path.Combine(Root, path)
        If Not IO.File.Exists(path) Then Return Nothing
        Return IO.File.ReadAllLines(path).OrderBy(Function(line) line).ToArray()
    End Function

    Protected ReadOnly Property RootName As String
        Get
            Return IO.Path.GetFileName(Root) & ".m3u"
        End Get
    End Property
End Class
