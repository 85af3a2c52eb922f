' Partial dialog form that paints a vertical white-to-pale-green gradient behind its controls and
' closes with an OK or Cancel dialog result.
Imports System.Drawing.Drawing2D


Partial Public Class FormPosLDRU

    Public Sub New()
        InitializeComponent()
    End Sub


    Private Sub PaintGradient(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ' The brush spans the full form height, from white at the bottom to green at the top, so
        ' filling only the clip rectangle keeps partial repaints matching.
        Dim backgroundGradient As New LinearGradientBrush(New Point(0, Height), New Point(0, 0), Color.White, Color.FromArgb(192, 255, 192))
        e.Graphics.FillRectangle(backgroundGradient, e.ClipRectangle)
        backgroundGradient.Dispose()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
