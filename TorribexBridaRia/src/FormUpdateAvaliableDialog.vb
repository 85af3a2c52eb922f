Imports System.Drawing.Drawing2D

Public Class FormUpdateAvaliableDialog

    Private Sub PaintGradient(ByVal sender As Object, ByVal e As PaintEventArgs) _
     Handles Me.Paint

        ' Fades from white at the bottom to light green at the top.
        Dim gradientbrush As LinearGradientBrush = New LinearGradientBrush( _
            New Point(0, Me.Height), _
            New Point(0, 0), _
            Color.White, _
            Color.FromArgb(192, 255, 192))
        ' The brush spans the whole form, so partial repaints still match.
        e.Graphics.FillRectangle(gradientbrush, e.ClipRectangle)
        gradientbrush.Dispose()

    End Sub

    ''' <summary>
    ''' Label1's resource text needs a {0} placeholder for the version, and formatting must follow
    ''' InitializeComponent, which loads that text.
    ''' </summary>
    Sub New(ByVal version As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Label1.Text = String.Format(Label1.Text, version)
        Text = My.Application.Info.Title

        AddHandler Load, AddressOf UpdateAvaliableDialog_Load

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog opens at start-up over the splash screen, so it is brought to the front.
    ''' </summary>
    Private Sub UpdateAvaliableDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.TopMost = True
        Me.Activate()
    End Sub
End Class
