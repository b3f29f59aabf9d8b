' Stand-in for the shell's COM progress dialog (IProgressDialog / ProgressDialog class), which is
' not to be had here. Same full names, only the members the suite calls. It shows a small window
' with the title, three lines, a bar and a Cancel button; HasUserCancelled is non-zero once Cancel
' was pressed or the window closed. The window lives on the calling thread, so the caller's
' message pumping (Application.DoEvents) lets the Cancel click through. Animations are not shown.

<Flags()>
Public Enum PROGDLG_FLAGS
    PROGDLG_MODAL = 1
    PROGDLG_AUTOTIME = 2
    PROGDLG_NOTIME = 4
    PROGDLG_NOMINIMIZE = 8
    PROGDLG_NOPROGRESSBAR = 16
End Enum

Public Enum PDTIMER_FLAGS
    PDTIMER_RESET = 1
End Enum

Public Interface IProgressDialog
    Sub StartProgressDialog(ByVal hwndParent As Integer, ByVal punkEnableModless As Object, ByVal dwFlags As PROGDLG_FLAGS, ByVal pvResevered As IntPtr)
    Sub StopProgressDialog()
    Sub SetTitle(ByVal pwzTitle As String)
    Sub SetAnimation(ByVal hInstAnimation As Integer, ByVal idAnimation As Short)
    Function HasUserCancelled() As Integer
    Sub SetProgress64(ByVal ullCompleted As ULong, ByVal ullTotal As ULong)
    Sub SetLine(ByVal dwLineNum As Integer, ByVal pwzString As String, ByVal fCompactPath As Integer, ByVal pvResevered As IntPtr)
    Sub SetCancelMsg(ByVal pwzCancelMsg As String, ByVal pvResevered As IntPtr)
    Sub Timer(ByVal dwTimerAction As PDTIMER_FLAGS, ByVal pvResevered As IntPtr)
End Interface

Public Class ProgressDialogClass
    Implements IProgressDialog

    Private ReadOnly _form As New Form()
    Private ReadOnly _lines(2) As Label
    Private ReadOnly _bar As New ProgressBar()
    Private ReadOnly _cancel As New Button()
    Private _cancelled As Boolean
    Private _cancelMsg As String
    Private _flags As PROGDLG_FLAGS
    Private _started As DateTime = DateTime.Now

    Public Sub New()
        _form.FormBorderStyle = FormBorderStyle.FixedDialog
        _form.ClientSize = New Drawing.Size(400, 130)
        _form.StartPosition = FormStartPosition.CenterScreen
        _form.ShowInTaskbar = False
        For i As Integer = 0 To 2
            _lines(i) = New Label() With {.Left = 10, .Top = 8 + i * 20, .Width = 380, .AutoEllipsis = True}
            _form.Controls.Add(_lines(i))
        Next
        _bar.SetBounds(10, 70, 380, 18)
        _cancel.SetBounds(315, 98, 75, 23)
        _cancel.Text = "Cancel"
        AddHandler _cancel.Click, AddressOf OnCancel
        AddHandler _form.FormClosing, AddressOf OnClosing
        _form.Controls.Add(_bar)
        _form.Controls.Add(_cancel)
    End Sub

    Private Sub OnCancel(ByVal sender As Object, ByVal e As EventArgs)
        _cancelled = True
        _cancel.Enabled = False
        If _cancelMsg IsNot Nothing Then _lines(0).Text = _cancelMsg
    End Sub

    Private Sub OnClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        ' Closing the window by hand counts as Cancel.
        If e.CloseReason = CloseReason.UserClosing Then OnCancel(sender, e)
    End Sub

    Public Sub StartProgressDialog(ByVal hwndParent As Integer, ByVal punkEnableModless As Object, ByVal dwFlags As PROGDLG_FLAGS, ByVal pvResevered As IntPtr) Implements IProgressDialog.StartProgressDialog
        _flags = dwFlags
        _bar.Visible = (dwFlags And PROGDLG_FLAGS.PROGDLG_NOPROGRESSBAR) = 0
        _form.MinimizeBox = (dwFlags And PROGDLG_FLAGS.PROGDLG_NOMINIMIZE) = 0
        _form.MaximizeBox = False
        _form.TopMost = (dwFlags And PROGDLG_FLAGS.PROGDLG_MODAL) <> 0
        _started = DateTime.Now
        _form.Show()
        Application.DoEvents()
    End Sub

    Public Sub StopProgressDialog() Implements IProgressDialog.StopProgressDialog
        If Not _form.IsDisposed Then _form.Dispose()
    End Sub

    Public Sub SetTitle(ByVal pwzTitle As String) Implements IProgressDialog.SetTitle
        _form.Text = pwzTitle
    End Sub

    Public Sub SetAnimation(ByVal hInstAnimation As Integer, ByVal idAnimation As Short) Implements IProgressDialog.SetAnimation
    End Sub

    Public Function HasUserCancelled() As Integer Implements IProgressDialog.HasUserCancelled
        Return If(_cancelled, 1, 0)
    End Function

    Public Sub SetProgress64(ByVal ullCompleted As ULong, ByVal ullTotal As ULong) Implements IProgressDialog.SetProgress64
        If ullTotal = 0 Then Return
        _bar.Value = CInt(Math.Min(1.0, ullCompleted / ullTotal) * _bar.Maximum)
        ' With PROGDLG_AUTOTIME, unless PROGDLG_NOTIME, the third line estimates the time left
        ' from the time spent so far.
        If (_flags And PROGDLG_FLAGS.PROGDLG_AUTOTIME) <> 0 AndAlso (_flags And PROGDLG_FLAGS.PROGDLG_NOTIME) = 0 AndAlso ullCompleted > 0 Then
            Dim spent As Double = (DateTime.Now - _started).TotalSeconds
            Dim left As Double = Math.Round(spent * Math.Max(0.0, CDbl(ullTotal) - CDbl(ullCompleted)) / ullCompleted)
            ' An estimate past what a TimeSpan holds (a total still unset) leaves the line empty.
            _lines(2).Text = If(left < 1.0E+9, TimeSpan.FromSeconds(left).ToString(), "")
        End If
    End Sub

    Public Sub SetLine(ByVal dwLineNum As Integer, ByVal pwzString As String, ByVal fCompactPath As Integer, ByVal pvResevered As IntPtr) Implements IProgressDialog.SetLine
        If dwLineNum >= 1 AndAlso dwLineNum <= 3 Then _lines(dwLineNum - 1).Text = pwzString
    End Sub

    Public Sub SetCancelMsg(ByVal pwzCancelMsg As String, ByVal pvResevered As IntPtr) Implements IProgressDialog.SetCancelMsg
        _cancelMsg = pwzCancelMsg
    End Sub

    Public Sub Timer(ByVal dwTimerAction As PDTIMER_FLAGS, ByVal pvResevered As IntPtr) Implements IProgressDialog.Timer
        If dwTimerAction = PDTIMER_FLAGS.PDTIMER_RESET Then _started = DateTime.Now
    End Sub

End Class
