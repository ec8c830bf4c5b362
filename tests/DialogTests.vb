''' <summary>
''' Drives the options and about dialogs through their controls, using the default Form_Main from
''' Main. The options test adds a second language file beside the exe. It then checks the language
''' list, Apply, Defaults and OK against form.Options and the saved settings.ini. The about test
''' answers each update check from a loopback listener set as the global web proxy, so the reply
''' string decides whether Lb_Updates shows and what updatelink becomes.
''' </summary>
Public Class DialogTests
    Inherits AppTest

    <Fact>
    Public Sub Options_ListsTheLanguages_ApplyAndOKStoreAndSave_DefaultsRestore()
        Dim second As String = IO.Path.Combine(AppDir, "lang/tt.lng")
        ' The dialog is expected to list this file as Test, the name on its first line, and its
        ' bt_ok value shows when OK is relabelled.
        IO.File.WriteAllText(second, ";Test" & vbLf & "bt_ok=T-OK" & vbLf)
        Try
            Dim form As Form_Main = Main()
            ' Read before any change; settings.ini was removed, so this is the built-in default
            ' that Defaults must restore.
            Dim defaults As Object = form.Options("file_types")
            form.Options("lang") = "en"
            Dim options As Form_Options = Global.Oplisker.My.Forms.Form_Options
            options.Show()
            Application.DoEvents()
            Assert.Equal({"English", "Test"}, options.CoB_Lang.Items.Cast(Of String)())
            Assert.Equal(0, options.CoB_Lang.SelectedIndex)

            options.CoB_Lang.SelectedIndex = 1
            options.TB_Ext.Text = "ogg"
            options.CkB_Relative.Checked = False
            ' Apply alone must store the three choices, relabel Form_Main in the chosen language
            ' and already write them to settings.ini.
            options.BT_Apply.PerformClick()
            Assert.Equal("tt", form.Options("lang"))
            Assert.Equal("ogg", form.Options("file_types"))
            Assert.Equal(False, form.Options("relative"))
            Assert.Equal("T-OK", form.Bt_OK.Text)
            Assert.Equal("ogg", form.GetConfig(IniFile)("file_types"))

            options.BT_Defaults.PerformClick()
            Assert.Equal(defaults, options.TB_Ext.Text)
            Assert.True(options.CkB_Relative.Checked)
            options.TB_Ext.Text = "mp3"
            ' OK saves and disposes the dialog; relative is saved as the string True because
            ' Defaults rechecked it.
            options.BT_OK.PerformClick()
            Assert.Equal("mp3", form.GetConfig(IniFile)("file_types"))
            Assert.Equal("True", form.GetConfig(IniFile)("relative"))
            Assert.True(options.IsDisposed)
        Finally
            IO.File.Delete(second)
        End Try
    End Sub

    ''' <summary>Shows About with the update check answered by a listener of this test.</summary>
    <Fact>
    Public Sub About_ShowsTheUpdateLabelForANewerVersionOnly()
        Main()
        Dim about As Form_About = Global.Oplisker.My.Forms.Form_About
        about.Show()
        Dim defaultLink As String = about.updatelink
        Try
            Assert.False(CheckUpdate(about, "0.9.0;http://project.example/old"))
            Assert.True(CheckUpdate(about, "99.0.0;mailto:someone@project.example"))
            ' A newer version with a non-http link still shows the label but leaves updatelink as
            ' it was.
            Assert.Equal(defaultLink, about.updatelink)
            Assert.True(CheckUpdate(about, "99.0.0;http://project.example/new"))
            Assert.Equal("http://project.example/new", about.updatelink)
        Finally
            ' The proxy is global, so it is reset for later tests even when an assertion fails.
            Net.WebRequest.DefaultWebProxy = Nothing
            about.Close()
        End Try
    End Sub

    Private Shared Function CheckUpdate(ByVal about As Form_About, ByVal reply As String) As Boolean
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim serve As New Threading.Thread(
            Sub()
                Do
                    Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient(), stream As IO.Stream = client.GetStream()
                        Dim request As New IO.StreamReader(stream)
                        ' Request lines are skipped up to the blank line that ends the headers, so
                        ' the reply follows a complete request.
                        While request.ReadLine() <> ""
                        End While
                        ' Content-Length can use reply.Length because ASCII gives one byte per
                        ' character.
                        Dim answer As Byte() = Text.Encoding.ASCII.GetBytes(String.Format("HTTP/1.0 200 OK{0}Content-Length: {1}{0}Connection: close{0}{0}{2}", vbCrLf, reply.Length, reply))
                        stream.Write(answer, 0, answer.Length)
                    End Using
                Loop
            End Sub)
        serve.IsBackground = True
        serve.Start()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", CType(listener.LocalEndpoint, Net.IPEndPoint).Port)
        about.Lb_Updates.Hide()
        about.CheckUpdate()
        Return about.Lb_Updates.Visible
    End Function
End Class
