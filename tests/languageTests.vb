Imports System.Globalization

Public Class languageTests
    Inherits testKit

    <Fact>
    Public Sub languageChoice_bringsTheWindowBackInTheChosenLanguage()
        makeProgramDisk()
        ' The test expects this process to exit after the choice, while the instance it starts
        ' stays open.
        Using program As Process = startProgram("protocol10")
            Assert.True(clickWindow("Русский"))
            Assert.True(program.WaitForExit(30000))
        End Using
        ' The restarted program asks for the password that makeProgramDisk set, and it asks in
        ' Russian.
        Assert.True(clickWindow("Введите пароль"))
        Assert.True(clickWindow("Отмена"))
    End Sub

    <Fact>
    Public Sub getLanguage_savedElseSystemElseEnglish()
        Dim systemLanguage As CultureInfo = CultureInfo.CurrentUICulture
        Try
            ' An empty saved Language makes getLanguage fall back to the UI culture.
            sSave("Language", "", "")
            CultureInfo.CurrentUICulture = New CultureInfo("ru-RU")
            Assert.Equal("ru", getLanguage())
            Assert.Equal("Закрыть диск", getTranslation("113"))

            CultureInfo.CurrentUICulture = New CultureInfo("de-DE")
            ' translations.ini has no de name, so en is chosen.
            Assert.Equal("en", getLanguage())

            sSave("Language", "ru", "")
            Assert.Equal("ru", getLanguage())
        Finally
            CultureInfo.CurrentUICulture = systemLanguage
        End Try
    End Sub
End Class
