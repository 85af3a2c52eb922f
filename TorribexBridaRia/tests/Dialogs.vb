''' <summary>Answers Mono's dialogs from a timer while an action runs.</summary>
Friend Module Dialogs

    ''' <summary>
    ''' Runs act, giving the file dialog file and answering each message box with Yes or OK; returns how many
    ''' message boxes were answered.
    ''' </summary>
    Friend Function Answering(ByVal file As String, ByVal act As Action) As Integer
        ' Mono's file dialog opens on the desktop folder and stops with a message where it is missing.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        Dim boxes As Integer = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Ticks until a dialog is open: on a busy machine it may not be at the first tick.
                               Dim d As Form = Application.OpenForms.OfType(Of Form).LastOrDefault(Function(f) f.Visible AndAlso (f.GetType.Name = "DialogForm" OrElse f.GetType.Name = "MessageBoxForm"))
                               If d Is Nothing Then Return
                               If d.GetType.Name = "DialogForm" Then
                                   d.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = file
                                   d.AcceptButton.PerformClick()
                               Else
                                   boxes += 1
                                   d.Controls.OfType(Of Button).First(Function(b) b.Text = "Yes" OrElse b.Text = "OK").PerformClick()
                               End If
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
        End Try
        Return boxes
    End Function

End Module
