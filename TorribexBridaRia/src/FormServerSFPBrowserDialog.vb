' Shows the entries held by FormMain.svc and lets the user refresh the list, save a selected
' entry's patch to a file, or delete an entry. The load handler fills EntryBindingSource through
' DownloadList, and saving goes through DownloadFile and then SZSPatch.Save. Both download methods
' run the service call on a worker thread while the UI thread pumps DoEvents and checks the shared
' finished flag every 100 ms. The worker stores its result in entries or patch and any error in
' excep, which the UI thread then rethrows. Because these fields are shared, calls must not
' overlap.
Imports System.Windows.Forms

Public Class FormServerSFPBrowserDialog

    Private Sub PaintGradient(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' The brush spans the whole form height, from white at the bottom to pale green at the
        ' top, so repainting only the clip rectangle still matches the full gradient.
        Dim br As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, Me.Height), New Point(0, 0), Color.White, Color.FromArgb(192, 255, 192))
        e.Graphics.FillRectangle(br, e.ClipRectangle)
        br.Dispose()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The worker thread sets this as its last step, and the waiting loops poll it.
    ''' </summary>
    Private finished As Boolean = False
    ''' <summary>
    ''' Holds the error from the latest worker call, or Nothing if it succeeded.
    ''' </summary>
    Private excep As Exception = Nothing
    Private entries As Torribex.BridaRia.PatchUploader.Entry()
    Private patch As Torribex.BridaRia.PatchUploader.NewSzsFilePatch

    Public Sub DownloadList()

        Dim fl As New FormLoadingDialog
        fl.Show()
        ' Disabled so that a refresh clicked during DoEvents cannot start a second load.
        Me.Enabled = False

        ' Both are reset before the thread starts, so state left from an earlier call cannot end
        ' the loop at once or rethrow an old error.
        excep = Nothing
        finished = False

        Dim thr As New System.Threading.Thread(AddressOf AsyncCallDownloadList)
        thr.Start()

        Do Until finished
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(100)
        Loop

        fl.Hide()
        fl.Dispose()
        Me.Enabled = True

        If Not excep Is Nothing Then
            ' Rethrowing on the UI thread lets the callers' Try blocks report service failures.
            Throw excep
        End If

    End Sub

    Private Sub AsyncCallDownloadList()
        Try
            entries = FormMain.svc.RetreiveList
        Catch ex As Exception
            excep = ex
        End Try

        ' Set after the Try/Catch so the waiting loop ends on both success and failure, once the
        ' result or error is already stored.
        finished = True
    End Sub

    Public Sub DownloadFile(ByVal i As Integer)

        Dim fl As New FormLoadingDialog
        fl.Show()
        Me.Enabled = False

        excep = Nothing
        finished = False

        Dim thr As New System.Threading.Thread(AddressOf AsyncCallDownloadFile)
        ' The index goes in as an Object because the thread start takes one Object argument, which
        ' the worker converts back with CInt.
        thr.Start(i)

        Do Until finished
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(100)
        Loop

        fl.Hide()
        fl.Dispose()
        Me.Enabled = True

        If Not excep Is Nothing Then
            Throw excep
        End If

    End Sub

    Private Sub AsyncCallDownloadFile(ByVal o As Object)
        Try
            patch = FormMain.svc.RetreiveN(CInt(o))
        Catch ex As Exception
            excep = ex
        End Try

        finished = True
    End Sub

    Private Sub FormServerSFPBrowserDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            DownloadList()
            ' If DownloadList throws, this loop is skipped and the message is shown instead.
            For Each entry As Torribex.BridaRia.PatchUploader.Entry In entries
                EntryBindingSource.Add(entry)
            Next
        Catch ex As Exception
            MsgBox("Error retreiving entries." & vbCr & ex.Message)
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If EntryBindingSource.Current Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
        Dim entry As Torribex.BridaRia.PatchUploader.Entry = EntryBindingSource.Current
        ' Delete shows only when Author starts with the saved username plus a space, so "abc"
        ' matches "abc x" but not "abcd x".
        DeleteToolStripMenuItem.Visible = entry.Author.StartsWith(My.Settings.Username & " ")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        EntryBindingSource.Clear()
        ' The list is cleared first because the load handler only appends entries.
        FormServerSFPBrowserDialog_Load(Nothing, Nothing)
    End Sub

    Private Sub DownloadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadToolStripMenuItem.Click, Button2.Click
        Try
            ' Position -1 means no entry is selected.
            If EntryBindingSource.Position = -1 Then Return
            Dim sfd As New SaveFileDialog()
            sfd.Filter = "SZS File Patch|*.sfp|All Files|*.*"
            If sfd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return
            ' The list position is passed to the service as the entry index.
            DownloadFile(EntryBindingSource.Position)
            Call SZSPatch.Save(patch, sfd.FileName)
        Catch ex As Exception
            MsgBox("Download failed." & vbCr & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        If Not FormMain.LogOn() Then Exit Sub
        ' This deletes by list position and only runs after LogOn succeeds; the list is then
        ' reloaded.
        FormMain.svc.Delete(EntryBindingSource.Position)
        EntryBindingSource.Clear()
        FormServerSFPBrowserDialog_Load(Nothing, Nothing)
    End Sub

End Class
