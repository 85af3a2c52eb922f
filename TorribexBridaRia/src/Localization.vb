' Returns the text for a resource id from the resource set for the UI language, falling back to
' English and then to a placeholder message when lookups throw.
Imports System.Globalization

Module Localization

    Public Function GetString(ByVal id As String) As String
        Try
            Dim ui As CultureInfo = My.Application.UICulture
            ' A culture such as de-AT yields "de", so regional variants share one resource set.
            Select Case ui.TwoLetterISOLanguageName.ToLower
                Case "en"
                    Return My.Resources.en.ResourceManager.GetString(id)
                Case "de"
                    Return My.Resources.de.ResourceManager.GetString(id)
                Case "es"
                    Return My.Resources.es.ResourceManager.GetString(id)
                Case Else
                    Return My.Resources.en.ResourceManager.GetString(id)
            End Select
        Catch ex As Exception
            Try
                Return My.Resources.en.ResourceManager.GetString(id)
            Catch
                ' Reached only if the English lookup itself throws.
                Return String.Format("Text {0} missing", id)
            End Try
        End Try
    End Function

End Module
