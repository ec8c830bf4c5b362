' Shows the program's name and version, plays an embedded tracker module through BassMOD in a
' loop, and checks for a newer release in the background. On Shown the labels are filled and
' playback starts, then a background thread runs CheckUpdate. CheckUpdate downloads a version file
' split on ";" and, when it finds a newer version, uses Invoke to call ShowUpdate on the UI
' thread. The music handle is shared by playback, stopping and the click toggle, with zero meaning
' nothing is loaded.
Imports System.Threading
Imports System.Net
Imports Un4seen.BassMOD

Public Class Form_About
    Public Const UPDATE_CHECK As String = "http://project.example/lastest.ver"
    Public Const COMPANY_LINK As String = "http://project.example/"
    Public Const BASS_LINK As String = "http://www.un4seen.com/"
    Public Const GNU_LINK As String = "http://www.gnu.org/licenses/"

    ''' <summary>
    ''' Handle returned by BASSMOD_MusicLoad, where zero means no module is loaded.
    ''' </summary>
    Public music As Integer = 0
    Public Delegate Sub D_ShowUpdate()
    ''' <summary>
    ''' Target of the update label, which CheckUpdate replaces only with an absolute http or https
    ''' link.
    ''' </summary>
    Public updatelink As String = "http://project.example/files/"
    Protected ThreadUpdate As System.Threading.Thread

#Region "GUI interaction"

    Private Sub Form_About_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Lb_AppName.Text = String.Format("{0}" & vbNewLine & "{1} v{2}", Application.CompanyName, Application.ProductName, Application.ProductVersion)
        Me.Icon = My.Resources.icon
        Me.BackgroundImage = My.Resources.icon_image
        Me.PictureBox.Image = My.Resources.gplv3
        Try
            ' Lb_Info holds a format template whose {0} is filled with the library version, or
            ' with "..." if the BassMOD call throws.
            Me.Lb_Info.Text = String.Format(Me.Lb_Info.Text, "BASSMOD.NET API v" & Un4seen.BassMOD.BassMOD.BASSMOD_GetVersion)
            BassMODPlay(Me.GetMusic)
        Catch ex As Exception
            Me.Lb_Info.Text = String.Format(Me.Lb_Info.Text, "...")
        End Try
        Me.ThreadUpdate = New Thread(AddressOf CheckUpdate)
        Me.ThreadUpdate.IsBackground = True
        Me.ThreadUpdate.TrySetApartmentState(ApartmentState.STA)
        Me.ThreadUpdate.Start()
    End Sub

    Private Sub Form_About_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        BassStop()
        Me.ThreadUpdate.Abort()
    End Sub

    Private Sub Form_About_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Any nonzero handle counts as playing, so each click toggles between stopping and a fresh
        ' Init and load.
        If Me.music Then
            BassStop()
        Else
            BassMODPlay(Me.GetMusic)
        End If
    End Sub

    Private Sub Lb_AppName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lb_AppName.Click
        Help.ShowHelp(Form_Main, Form_About.COMPANY_LINK)
    End Sub

    Private Sub Form_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form_Main.LoadGUILang()
        ' Stays hidden until CheckUpdate finds a newer version.
        Me.Lb_Updates.Hide()
    End Sub

    Private Sub Lb_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lb_Info.Click
        Help.ShowHelp(Form_Main, Form_About.BASS_LINK)
    End Sub

    Private Sub PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox.Click
        Help.ShowHelp(Form_Main, Form_About.GNU_LINK)
    End Sub

    Private Sub Bt_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_Exit.Click
        Me.Close()
    End Sub

    Private Sub Lb_Updates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lb_Updates.Click
        Help.ShowHelp(Form_Main, Me.updatelink)
    End Sub

#End Region

#Region "BassMOD Func"

    Private Function GetMusic() As Byte()
        Return My.Resources.song_Bladswede_Remix
    End Function

    Private Sub BassMODPlay(ByVal bytes As Byte())
        Try
            If Un4seen.BassMOD.BassMOD.BASSMOD_Init(-1, 44100, 0) Then
                ' The module is loaded only after Init succeeds, and it loops until BassStop frees
                ' it.
                music = Un4seen.BassMOD.BassMOD.BASSMOD_MusicLoad(bytes, 0, bytes.Length, BASSMusic.BASS_MUSIC_LOOP)
                If music Then
                    Un4seen.BassMOD.BassMOD.BASSMOD_MusicPlay()
                End If
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub

    Private Sub BassStop()
        Try
            ' Frees the module, then the library, and resets the handle so a later BassMODPlay
            ' starts over from Init.
            Un4seen.BassMOD.BassMOD.BASSMOD_MusicFree(music)
            Un4seen.BassMOD.BassMOD.BASSMOD_Free()
            music = 0
        Catch ex As Exception
            Return
        End Try
    End Sub

#End Region

#Region "Parallel Checking"

    Public Sub ShowUpdate()
        ' Runs on the UI thread through Invoke, because the label belongs to that thread.
        Me.Lb_Updates.Visible = True
    End Sub

    Public Sub CheckUpdate()
        Dim nwc As New WebClient
        Dim ln As String()
        Dim update As New D_ShowUpdate(AddressOf ShowUpdate)
        Try
            ln = nwc.DownloadString(UPDATE_CHECK).Split({";"c})
            ' For example, if StrToInt gives 5 for the first field and 4 for ProductVersion, the
            ' label is shown, while equal values leave it hidden.
            If Form_Main.StrToInt(ln(0)) > Form_Main.StrToInt(Application.ProductVersion) Then
                If ln.Length > 1 Then
                    Dim link As Uri = Nothing
                    If Uri.TryCreate(ln(1).Trim(), UriKind.Absolute, link) AndAlso
                        (link.Scheme = Uri.UriSchemeHttp OrElse link.Scheme = Uri.UriSchemeHttps) Then
                        Me.updatelink = link.AbsoluteUri
                    End If
                End If
                ' Runs even when the second field is missing or is not an http or https link, so
                ' the default link stays in place.
                Me.Invoke(update)
            End If
        Catch ex As Exception
            ' A download or parse failure ends the check silently and leaves the label hidden.
            Return
        End Try
    End Sub

#End Region

End Class
