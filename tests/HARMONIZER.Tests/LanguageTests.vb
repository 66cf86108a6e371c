''' <summary>
''' Checks which language LanguageManager picks at start for a given culture. Also checks that
''' choosing another language in the settings dialog relabels the dialog and the main window and is
''' saved in the configuration. Each culture check runs in its own AppDomain so that a fresh
''' LanguageManager starts in that culture.
''' </summary>
Public Class LanguageTests
    ''' <summary>
    ''' The language and its text 4 as the program starts in the culture, in a domain whose base folder is
    ''' the program's folder as the program sees it, ending in a separator.
    ''' </summary>
    Private Shared Function StartLanguage(culture As String) As String
        Dim domain = AppDomain.CreateDomain(culture, Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"})
        Try
            ' DoCallBack takes a Sub with no arguments, so the culture goes in and the result
            ' comes out through domain data.
            domain.SetData("culture", culture)
            domain.DoCallBack(AddressOf LoadLanguage)
            Return domain.GetData("language")
        Finally
            ' Unloading in Finally frees the domain even when the callback throws.
            AppDomain.Unload(domain)
        End Try
    End Function

    Private Shared Sub LoadLanguage()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is switched only while the LanguageManager is built, then restored for the
        ' rest of the thread.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(CStr(AppDomain.CurrentDomain.GetData("culture")))
        Dim lng As New LanguageManager
        Threading.Thread.CurrentThread.CurrentCulture = culture
        AppDomain.CurrentDomain.SetData("language", lng.LngName & "/" & lng.getString(4))
    End Sub

    <Fact>
    Public Sub StartsInTheCulturesLanguageElseEnglish()
        Assert.Equal("Español/RESUMEN", StartLanguage("es-ES"))
        ' de-DE falls back to English.
        Assert.Equal("English/SUMMARY", StartLanguage("de-DE"))
    End Sub

    <Fact>
    Public Sub ChoosingSpanishInSettingsRelabelsDialogAndMainWindow()
        SaveSettings()
        Using main = OpenMainWindow()
            Assert.Equal("SUMMARY", main.Label4.Text)
            Dim saveText As String = Nothing
            Answering(Sub(dialog)
                          Dim settings = CType(dialog, frmSettings)
                          settings.cmbLanguage.SelectedItem = settings.cmbLanguage.Items.Cast(Of KeyValuePair(Of String, String))().First(Function(language) language.Key = "Español")
                          ' The button text is read before the click, so the dialog relabels as
                          ' soon as Spanish is selected.
                          saveText = settings.cmdSaveOk.Text
                          settings.cmdSaveOk.PerformClick()
                      End Sub, Sub() Raise(main.cmdSettings, "OnClick", EventArgs.Empty))
            Assert.Equal("Guardar/Ok", saveText)
            Assert.Equal("RESUMEN", main.Label4.Text)
            Assert.Equal("Español", New camelot_system().LoadConfig()(0).Value)
        End Using
    End Sub
End Class
