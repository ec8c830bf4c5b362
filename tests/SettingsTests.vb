''' <summary>
''' Tests saving and loading settings.ini, the defaults for missing keys, the tools menu toggles and
''' the language files, all on a Form_Main from Main.
''' </summary>
Public Class SettingsTests
    Inherits AppTest

    <Fact>
    Public Sub SaveOptions_ThenLoadOptions_ReadsThemBack()
        Dim form As Form_Main = Main()
        form.Options("recursive") = False
        form.Options("file_name") = "mix"
        form.SaveOptions()
        form.LoadOptions()
        ' Values read back from settings.ini are strings, so Booleans come back as True or False
        ' text, which ReadBool turns back into Booleans.
        Assert.Equal("False", form.Options("recursive"))
        Assert.False(form.ReadBool(form.Options("recursive")))
        Assert.True(form.ReadBool(form.Options("relative")))
        Assert.Equal("mix", form.Options("file_name"))
    End Sub

    <Fact>
    Public Sub LoadOptions_GivesMissingKeysTheirDefaults()
        IO.File.WriteAllText(IniFile, "lang=en" & vbLf & "file_name=" & vbLf)
        Dim form As Form_Main = Main()
        ' A key present with an empty value keeps it, while missing keys get Boolean defaults.
        Assert.Equal("", form.Options("file_name"))
        Assert.Equal(True, form.Options("recursive"))
        Assert.Equal(False, form.Options("1file"))
        Assert.StartsWith("aac:aif:", CStr(form.Options("file_types")))
    End Sub

    <Fact>
    Public Sub ToolsMenuToggles_StoreTheirStateAndSave()
        Dim form As Form_Main = Main()
        For Each item As ToolStripMenuItem In {form.RecursiveToolStripMenuItem, form.File4AllToolStripMenuItem, form.LogToolStripMenuItem}
            ' Unchecking first makes each click turn the option on; the click both stores it and
            ' saves the file.
            item.Checked = False
            item.PerformClick()
        Next
        Dim saved As SortedList = form.GetConfig(IniFile)
        For Each key As String In {"recursive", "1file", "log"}
            Assert.Equal(True, form.Options(key))
            Assert.Equal("True", saved(key))
        Next
    End Sub

    <Fact>
    Public Sub GetLang_FallsBackToEnglish_AndLoadGUILangLabelsTheForms()
        Dim form As Form_Main = Main()
        Dim english As SortedList = form.GetConfig(IO.Path.Combine(AppDir, "lang/en.lng"))
        form.Options("lang") = "zz"
        Assert.Equal(english("bt_ok"), form.GetLang()("bt_ok"))
        ' An unknown language falls back to English and rewrites the lang option.
        Assert.Equal("en", form.Options("lang"))
        ' LoadGUILang also labels the default Form_Options and Form_About.
        form.LoadGUILang()
        Assert.Equal(english("menu_tools"), form.ToolsToolStripMenuItem.Text)
        Assert.Equal(english("bt_apply"), Global.Oplisker.My.Forms.Form_Options.BT_Apply.Text)
        Assert.Equal(english("updates"), Global.Oplisker.My.Forms.Form_About.Lb_Updates.Text)
    End Sub
End Class
