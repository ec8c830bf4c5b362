''' <summary>
''' Runs Form_Main.DoIt over the AppTest tree with chosen options and compares the sorted playlist
''' lines. The remaining tests drive the run from the command line, the Cancel button, the log
''' option and drag and drop.
''' </summary>
Public Class PlaylistTests
    Inherits AppTest

    <Fact>
    Public Sub Run_WritesOnePlaylistPerFolderWithMatchingFiles()
        ' With default options each folder gets a list named after itself with bare file names;
        ' notes.txt is not a music type, and the folder holding only readme.txt gets no list.
        Run()
        Assert.Equal({"a.mp3"}, Playlist(RootName))
        Assert.Equal({"b.ogg"}, Playlist("rock/rock.m3u"))
        Assert.Equal({"c.flac"}, Playlist("rock/live/live.m3u"))
        Assert.Null(Playlist("empty/empty.m3u"))
    End Sub

    <Fact>
    Public Sub OneFileForAll_ListsEveryFileRelativeToTheTop()
        ' With 1file, one list at the top holds paths relative to Root and no subfolder list is
        ' written.
        Run("1file", True)
        Assert.Equal({"a.mp3", "rock/b.ogg", "rock/live/c.flac"}, Playlist(RootName))
        Assert.Null(Playlist("rock/rock.m3u"))
    End Sub

    <Fact>
    Public Sub FullPathsAndSetFileName()
        ' relative False writes full paths, and file_name_folder False names every list after
        ' file_name instead of its folder.
        Run("relative", False, "file_name_folder", False, "file_name", "list")
        Assert.Equal({IO.Path.Combine(Root, "a.mp3")}, Playlist("list.m3u"))
        Assert.Equal({IO.Path.Combine(Root, "rock/b.ogg")}, Playlist("rock/list.m3u"))
        Assert.Null(Playlist(RootName))
    End Sub

    <Fact>
    Public Sub NotRecursive_WritesTheTopFolderOnly()
        Run("recursive", False)
        Assert.Equal({"a.mp3"}, Playlist(RootName))
        Assert.Null(Playlist("rock/rock.m3u"))
    End Sub

    <Fact>
    Public Sub CommandLineRun_WritesThePlaylistsAndExits()
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}""", IO.Path.Combine(AppDir, "Oplisker.exe"), Root))
        info.UseShellExecute = False
        info.RedirectStandardError = True
        Using process As Process = Process.Start(info)
            ' Standard error is read to its end before waiting, so a full pipe cannot stall the
            ' child.
            Dim errors As String = process.StandardError.ReadToEnd()
            Assert.True(process.WaitForExit(60000))
            Assert.DoesNotContain("Exception", errors)
            Assert.Equal(0, process.ExitCode)
        End Using
        Assert.Equal({"b.ogg"}, Playlist("rock/rock.m3u"))
    End Sub

    <Fact>
    Public Sub Cancel_StopsTheRunBeforeAnyPlaylist()
        Dim form As Form_Main = Main()
        form.Tb_Path.Text = Root
        ' PerformClick does nothing on a window that is not shown, so the clicks are raised directly.
        ' The run's first Invoke waits for this thread, so Cancel comes before any file is written.
        Dim onClick As Reflection.MethodInfo = GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onClick.Invoke(form.Bt_OK, {EventArgs.Empty})
        onClick.Invoke(form.Bt_Cancel, {EventArgs.Empty})
        ' The run's thread is private, so it is fetched by reflection in order to wait for its
        ' end.
        Dim run As Threading.Thread = CType(GetType(Form_Main).GetField("Execute_Thread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), Threading.Thread)
        Assert.True(run.Join(5000))
        Assert.Null(Playlist(RootName))
    End Sub

    <Fact>
    Public Sub LoggedRun_StartsTheLogAfresh()
        Run("log", True)
        ' The second logged run rewrites the log, so exactly one BoF marker remains; Split yields
        ' one more piece than there are markers.
        Run("log", True)
        Dim log As String = IO.File.ReadAllText(LogFile).Trim()
        Assert.StartsWith("----- BoF -----", log)
        Assert.EndsWith("----- EoF -----", log)
        Assert.Equal(1, Split(log, "BoF").Length - 1)
        Assert.Contains("Writing file: rock.m3u", log)
    End Sub

    <Fact>
    Public Sub DragDrop_AFolderFillsThePathAndFilesTheirParent()
        Dim form As Form_Main = Main()
        Dim target As IDropTarget = form
        target.OnDragDrop(New DragEventArgs(New DataObject(DataFormats.FileDrop, {IO.Path.Combine(Root, "rock")}), 0, 0, 0, DragDropEffects.Link, DragDropEffects.Link))
        Assert.Equal(IO.Path.Combine(Root, "rock"), form.Tb_Path.Text)
        ' With a file first in the drop, the path becomes that file's folder.
        target.OnDragDrop(New DragEventArgs(New DataObject(DataFormats.FileDrop, {IO.Path.Combine(Root, "a.mp3"), IO.Path.Combine(Root, "rock")}), 0, 0, 0, DragDropEffects.Link, DragDropEffects.Link))
        Assert.Equal(Root, form.Tb_Path.Text)
    End Sub
End Class
