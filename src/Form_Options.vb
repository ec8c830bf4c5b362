' Options dialog that shows the settings held in Form_Main.Options and writes them back. When
' shown, it lists the language files found in the language folder in a combo box and fills the
' other controls from Options. Apply stores the control values, saves them and reloads the
' interface language. OK runs Apply and then closes. Defaults calls LoadOptions(True) and then
' reruns the Shown handler to refill the controls. Arr_CoB_Lang is filled when the form is shown
' and read by Apply, so Apply depends on the Shown handler having run first.
Option Strict On
Option Explicit On

Imports System.Collections.ObjectModel

Public Class Form_Options
    ''' <summary>
    ''' Maps each language key to its display name, kept sorted by key. The combo items are inserted
    ''' in this same order, so a combo index is also an index into this list, and Apply uses that to
    ''' turn the selection back into a key.
    ''' </summary>
    Private Arr_CoB_Lang As New SortedList()
    Private Sub Form_Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form_Main.LoadGUILang()
    End Sub
    Private Sub Form_Options_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The combo stays disabled unless at least one language file is found and listed.
        Me.CoB_Lang.Enabled = False
        Try
            Dim Lang_path As String = My.Application.Info.DirectoryPath & "\" & Form_Main.LANG_DIR
            If My.Computer.FileSystem.DirectoryExists(Lang_path) Then
                Dim FFilenames As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Lang_path, FileIO.SearchOption.SearchTopLevelOnly, String.Format("*{0}", Form_Main.LANG_EXT))
                If FFilenames.Count > 0 Then
                    ' Clearing first means that when Defaults reruns this handler, keys whose
                    ' files are gone are dropped.
                    Arr_CoB_Lang.Clear()
                    Dim LF_CurrentFileName As String
                    For Each LF_CurrentFileName In FFilenames
                        Dim myStream As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(LF_CurrentFileName)
                        ' The key is the file name without folder and ".lng", and the shown name
                        ' is the file's first line without semicolons. For example, "de.lng"
                        ' starting with ";Deutsch" gives key "de" and name "Deutsch". An empty file
                        ' or first line gives Nothing, which the combo refuses, so "" is added.
                        Arr_CoB_Lang(Replace(Strings.Right(LF_CurrentFileName, LF_CurrentFileName.Length - LF_CurrentFileName.LastIndexOf(IO.Path.DirectorySeparatorChar) - 1), Form_Main.LANG_EXT, "")) = Replace(myStream.ReadLine, ";", "") & ""
                        myStream.Dispose()
                        myStream.Close()
                    Next

                    Me.CoB_Lang.Items.Clear()
                    For index As Integer = 0 To Arr_CoB_Lang.Count - 1
                        Me.CoB_Lang.Items.Insert(index, Arr_CoB_Lang.GetByIndex(index))
                    Next
                    ' If the saved language has no matching file, IndexOfKey gives -1, which
                    ' leaves the combo with no selection.
                    Me.CoB_Lang.SelectedIndex = Arr_CoB_Lang.IndexOfKey(Form_Main.Options("lang"))
                    Me.CoB_Lang.Enabled = True
                End If

            End If
            ' These fields are filled even when no language files exist, because they sit outside
            ' both If blocks.
            TB_Ext.Text = CStr(Form_Main.Options("file_types"))
            Tb_Filename.Text = CStr(Form_Main.Options("file_name"))
            Me.CkB_FileName.Checked = Form_Main.ReadBool(Form_Main.Options("file_name_folder"))
            Me.CkB_Relative.Checked = Form_Main.ReadBool(Form_Main.Options("relative"))
        Catch ex As Exception
            ' An exception stops the filling part way, so the controls after the failing step keep
            ' their earlier values.
            MessageBox.Show(ex.Message, Application.ProductName)
        End Try
    End Sub
    Private Sub Link_ExtAudio_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Link_ExtAudio.LinkClicked
        Help.ShowHelp(Form_Main, "http://www.fileinfo.net/filetypes/audio")
    End Sub
    Private Sub Link_ExtVideo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Link_ExtVideo.LinkClicked
        Help.ShowHelp(Form_Main, "http://www.fileinfo.net/filetypes/video")
    End Sub
    Private Sub BT_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Cancel.Click
        Me.Close()
    End Sub
    Private Sub BT_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Apply.Click
        Form_Main.Options("file_types") = Me.TB_Ext.Text
        ' With no selection, the saved language stays unchanged.
        If CoB_Lang.SelectedIndex >= 0 Then
            Form_Main.Options("lang") = Arr_CoB_Lang.GetKey(CoB_Lang.SelectedIndex)
        End If
        Form_Main.Options("file_name") = Me.Tb_Filename.Text
        Form_Main.Options("file_name_folder") = CkB_FileName.Checked
        Form_Main.Options("relative") = CkB_Relative.Checked
        Form_Main.SaveOptions()
        ' The language is reloaded after saving, so a newly chosen language shows at once.
        Form_Main.LoadGUILang()
    End Sub

    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        ' OK reuses Apply, so both buttons store the same values.
        BT_Apply_Click(sender, e)
        Me.Close()
    End Sub

    Private Sub BT_Defaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Defaults.Click
        Form_Main.LoadOptions(True)
        ' Rerunning the Shown handler refreshes every control from the options LoadOptions has
        ' just loaded.
        Form_Options_Shown(sender, e)
    End Sub
    Private Sub CkB_FolderName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CkB_FileName.CheckedChanged
        ' The file name box can only be edited while the check box is unchecked.
        Tb_Filename.Enabled = (Not CkB_FileName.Checked)
    End Sub

End Class
