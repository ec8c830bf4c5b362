''' <summary>
''' Checks GetConfig, StrToInt and ReadBool on a Form_Main from Main.
''' </summary>
Public Class RuleTests
    Inherits AppTest

    <Fact>
    Public Sub GetConfig_ReadsKeysAndValues()
        ' Comment lines, an empty key and a line without = are dropped; keys are trimmed and
        ' lowercased, a trailing ; comment is cut, only the first = splits, and the later LANG
        ' overrides Lang.
        IO.File.WriteAllText(IniFile, String.Join(vbLf, {";comment=1", " Lang = es ;x", "=nokey", "url=a=b", "LANG=pt", "plain"}))
        Dim config As SortedList = Main().GetConfig(IniFile)
        Assert.Equal({"lang", "url"}, config.Keys.Cast(Of String)())
        Assert.Equal("pt", config("lang"))
        Assert.Equal("a=b", config("url"))
    End Sub

    <Fact>
    Public Sub StrToInt_TakesTheDigitsAndALeadingMinus()
        Dim form As Form_Main = Main()
        Assert.Equal(-123, form.StrToInt("-12a3"))
        Assert.Equal(1002, form.StrToInt("1.0.0.2"))
        ' A minus counts only in front, so x-5 gives 5.
        Assert.Equal(5, form.StrToInt("x-5"))
        Assert.Equal(0, form.StrToInt("v."))
        Assert.Equal(0, form.StrToInt(""))
    End Sub

    <Fact>
    Public Sub ReadBool_AcceptsStringsBooleansAndObjects()
        Dim form As Form_Main = Main()
        Assert.True(form.ReadBool("On"))
        Assert.False(form.ReadBool("maybe"))
        Assert.True(form.ReadBool(True))
        Assert.True(form.ReadBool(CObj("yes")))
        Assert.False(form.ReadBool(CObj(Nothing)))
    End Sub
End Class
