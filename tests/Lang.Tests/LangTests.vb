Imports System.IO
Imports Microsoft.Win32
Imports IXRERIA.LANG.Language
Imports Xunit

Public Class LangTests
    ''' <summary>
    ''' iniLanguage reads this key under HKEY_CURRENT_USER. The test writes InstallPath, the folder
    ''' holding Lang.xml, and CodeLanguage into it.
    ''' </summary>
    Private Const Key As String = "Software\IXRERIA\MelvoTix 17"

    ' TXT looks the phrase up in Lang.xml of the install folder that the registry names.
    <Fact>
    Public Sub TxtTranslatesThroughLangXmlAndReturnsUnknownTextUnchanged()
        Dim dir = Path.Combine(Path.GetTempPath(), "langtest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "Lang.xml"),
            "<Lang><Row><Code_ID>Save</Code_ID><en>Save now</en><he>שמור</he></Row></Lang>")
        Using k = Registry.CurrentUser.CreateSubKey(Key)
            k.SetValue("InstallPath", dir)
            k.SetValue("CodeLanguage", "he")
        End Using
        ' iniLanguage has to run after the registry values are written, because it takes the
        ' folder and the language from them.
        ModLang.iniLanguage()
        ' With CodeLanguage "he", TXT returns the he column prefixed with U+200F, the
        ' right-to-left mark. Passing "en" picks the en column with no mark, and a phrase missing
        ' from Lang.xml comes back as given.
        Assert.Equal(ChrW(&H200F) & "שמור", ModLang.TXT("Save"))
        Assert.Equal("Save now", ModLang.TXT("Save", "en"))
        Assert.Equal("Unknown phrase", ModLang.TXT("Unknown phrase"))
        Assert.EndsWith("MelvoTixHeb.chm", ModLang.HelpFilePath)
    End Sub
End Class
