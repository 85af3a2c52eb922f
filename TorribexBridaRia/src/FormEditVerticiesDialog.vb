Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms


''' <summary>
''' Sixteen matrix cells, each limited to ±99999999 in 0.1 steps; only the four diagonal cells start
''' at 1, which gives the identity matrix.
''' </summary>
Public Class FormEditVerticiesDialog
    ''' <summary>
    ''' Creates a new FormEditVerticiesDialog object
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Paints a gradient on the form
    ''' </summary>
    ''' <param name="sender">the object calling this method</param>
    ''' <param name="e">the event arguments</param>
    Private Sub PaintGradient(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim gradientBrush As LinearGradientBrush
        ' The brush runs from white at the bottom edge to light green at the top and spans the
        ' whole form height, so repainting only the clip area keeps the gradient seamless.
        gradientBrush = New LinearGradientBrush(New Point(0, Height), New Point(0, 0), Color.White, Color.FromArgb(192, 255, 192))
        e.Graphics.FillRectangle(gradientBrush, e.ClipRectangle)
        gradientBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Sets the DialogResult to OK and closes the Form
    ''' </summary>
    ''' <param name="sender">the object calling this method</param>
    ''' <param name="e">the event arguments</param>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' When the user clicks OK, set the DialogResult to OK and close the form
        Me.DialogResult = DialogResult.OK
        ' Callers read DialogResult after ShowDialog returns, so it is set before closing.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the DialogResult to Cancel and closes the Form
    ''' </summary>
    ''' <param name="sender">the object calling this method</param>
    ''' <param name="e">the event arguments</param>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        ' When the user clicks Cancel, set the DialogResult to Cancel and close the form
        Me.DialogResult = DialogResult.Cancel
        ' Pressing Esc also lands here because this button is the form's CancelButton.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles the loading of the form
    ''' </summary>
    ''' <param name="sender">the object calling this method</param>
    ''' <param name="e">the event arguments</param>
    Private Sub FormEditVerticiesDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
