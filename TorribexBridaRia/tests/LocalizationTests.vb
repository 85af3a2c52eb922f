Imports System.Globalization
Imports System.Threading

Public Class LocalizationTests

    <Theory>
    <InlineData("en-US", "Zoom level")>
    <InlineData("de-DE", "Zoomstufe")>
    <InlineData("es-ES", "Nivel de zoom")>
    <InlineData("fr-FR", "Zoom level")>
    Public Sub GetStringPicksTableByUICulture(ByVal culture As String, ByVal expected As String)
        Dim old As CultureInfo = Thread.CurrentThread.CurrentUICulture
        Try
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
            Assert.Equal(expected, Localization.GetString("ZoomLevel"))
            Assert.NotEmpty(Localization.GetString("usbGeckoDLLNo"))
        Finally
            ' The culture is restored in Finally so that a failed assertion does not leave the
            ' thread in another culture for later tests.
            Thread.CurrentThread.CurrentUICulture = old
        End Try
    End Sub

End Class
