' Wraps a COM progress dialog and keeps a cached copy of every title, line, total and animation it
' sends to it, so the getters return the last values set. The constructor creates the COM object
' and sets the default texts. The Start methods lead into StartProgressWithTotal, which loads the
' animation library if needed, builds the flags and shows the dialog. The Update methods lead into
' UpdateProgressFull, which stores the total, moves the bar and returns whether the user
' cancelled. Dispose frees the library and releases the COM object, and every member that uses
' _dialog must be called before it.
Partial Public NotInheritable Class ProgressDialog
    Implements System.IDisposable

#Region " Variables "

    Private _cancelMessage As String
    Private _title As String
    ''' <summary>
    ''' Holds the LoadLibrary handle of the animation library. It stays 0 until SetAnimation loads
    ''' the library, and Dispose frees it and sets it back to 0.
    ''' </summary>
    Private _libraryHandle As Integer
    Private _dialog As VBProgressDialog.IProgressDialog

    Private Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer

    Private _line1 As String = String.Empty
    Private _line2 As String = String.Empty
    Private _line3 As String = String.Empty
    ''' <summary>
    ''' UInt64.MaxValue, the largest total the dialog takes, until a total is set, so progress
    ''' reported before then stays near zero.
    ''' </summary>
    Private _total As Decimal = UInt64.MaxValue
    ''' <summary>
    ''' The default is DeleteFile. StartProgressWithTotal checks for this value to decide whether to
    ''' load the library.
    ''' </summary>
    Private _animation As DialogAnimation = DialogAnimation.DeleteFile
    Private _showTimeRemaining As Boolean = True

#End Region

#Region " Enums "

    ''' <summary>
    ''' Animation resource ids in the library LoadLibrary opens; None keeps the current animation.
    ''' </summary>
    Public Enum DialogAnimation As Short
        None = 0
        FileMove = 160
        FileRecycle = 162
        DeleteFile = 164
    End Enum

#End Region

#Region " Constructor "

    Public Sub New()
        _dialog = New VBProgressDialog.ProgressDialogClass()
        ' Lines and title can be set before the dialog starts. They appear once
        ' StartProgressDialog shows it.
        SetLine1(ResourceStrings.LookupString(892943957))
        SetLine2(ResourceStrings.LookupString(892943999))
        SetTitle(ResourceStrings.LookupString(892943976))
    End Sub

#End Region

#Region " Dispose "

    ''' <summary>
    ''' The animation library is freed, then the dialog is stopped. ReleaseComObject sits in Finally
    ''' so the COM reference is dropped even if stopping throws; it runs only when _dialog is a COM
    ''' object.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' The library is freed before the dialog stops, and the handle is reset, so a second
        ' Dispose call skips both steps.
        If _libraryHandle <> 0 Then
            FreeLibrary(_libraryHandle)
            _libraryHandle = 0
        End If
        If _dialog IsNot Nothing Then
            Try
                _dialog.StopProgressDialog()
            Finally
                If System.Runtime.InteropServices.Marshal.IsComObject(_dialog) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(_dialog)
                End If
                _dialog = Nothing
            End Try
        End If
    End Sub

#End Region

#Region " Methods "

    Public Function IsCancelled() As Boolean
        ' HasUserCancelled returns a nonzero BOOL after the user presses Cancel.
        Return Not (_dialog.HasUserCancelled() = 0)
    End Function

    Public Sub StopProgress()
        _dialog.StopProgressDialog()
    End Sub

    Public Sub ResetTimer()
        ' Resets the elapsed-time base from which the dialog estimates the time remaining.
        _dialog.Timer(VBProgressDialog.PDTIMER_FLAGS.PDTIMER_RESET, IntPtr.Zero)
    End Sub

    Public Sub SetTitleAndLine(ByVal title As String, ByVal line1 As String)
        ' Re-applies the current animation. That is how StartProgressWithTotal pushes the stored
        ' animation again.
        ConfigureDialog(title, line1, GetAnimation())
    End Sub

    Public Sub ConfigureDialog(ByVal title As String, ByVal line1 As String, ByVal animation As DialogAnimation)
        SetTitle(title)
        SetLine1(line1)
        SetAnimation(animation)
    End Sub

    Public Sub StartWithFlags(ByVal owner As Integer)
        StartProgress(owner, GetTitle(), GetLine1())
    End Sub

    Public Sub StartProgress(ByVal owner As Integer, ByVal title As String, ByVal line1 As String)
        StartProgressWithTotal(owner, title, line1, GetTotal())
    End Sub

    Public Sub StartProgressWithTotal(ByVal owner As Integer, ByVal title As String, ByVal line1 As String, ByVal total As Decimal)
        ' On a fresh instance, the handle is 0 and the animation is DeleteFile, so SetAnimation
        ' loads the library and applies resource 164. If any other animation is already set, this
        ' step is skipped.
        If _libraryHandle = 0 And GetAnimation() = DialogAnimation.DeleteFile Then
            SetAnimation(DialogAnimation.DeleteFile)
        End If
        ' The dialog is modal to the owner and estimates the time remaining by itself. Its
        ' minimize button is removed.
        Dim flags As VBProgressDialog.PROGDLG_FLAGS = VBProgressDialog.PROGDLG_FLAGS.PROGDLG_MODAL Or VBProgressDialog.PROGDLG_FLAGS.PROGDLG_AUTOTIME Or VBProgressDialog.PROGDLG_FLAGS.PROGDLG_NOMINIMIZE
        If Not _showTimeRemaining Then
            ' Time remaining is hidden only through this flag, so SetShowTimeRemaining takes
            ' effect at the next start.
            flags = flags Or VBProgressDialog.PROGDLG_FLAGS.PROGDLG_NOTIME
        End If
        ' The total is stored first, so later UpdateProgress calls that give no total reuse it.
        SetTotal(total)
        SetTitleAndLine(title, line1)
        ' owner is the parent window handle. IntPtr.Zero fills the reserved argument.
        _dialog.StartProgressDialog(owner, Nothing, flags, IntPtr.Zero)
    End Sub

    Public Function UpdateProgress(ByVal completed As Decimal) As Boolean
        ' Uses the stored total. Before any total is set, that is UInt64.MaxValue, so completed =
        ' 50 leaves the bar at almost zero.
        Return UpdateProgressFull(completed, GetTotal(), Nothing)
    End Function

    Public Function UpdateProgressWithTotal(ByVal completed As Decimal, ByVal total As Decimal) As Boolean
        Return UpdateProgressFull(completed, total, Nothing)
    End Function

    Public Function UpdateProgressWithText(ByVal completed As Decimal, ByVal text As String) As Boolean
        Return UpdateProgressFull(completed, GetTotal(), text)
    End Function

    Public Function UpdateProgressFull(ByVal completed As Decimal, ByVal total As Decimal, ByVal text As String) As Boolean
        SetTotal(total)
        ' The total is saved before the bar moves, which makes a total passed here the default for
        ' later updates.
        _dialog.SetProgress64(completed, total)
        If text IsNot Nothing Then
            SetLine2(text)
        End If
        Return IsCancelled()
    End Function

#End Region

#Region " Properties "

    Public Function GetCancelMessage() As String
        Return _cancelMessage
    End Function

    Public Sub SetCancelMessage(ByVal message As String)
        ' The dialog shows this message after the user cancels. The copy is kept for
        ' GetCancelMessage.
        _dialog.SetCancelMsg(message, IntPtr.Zero)
        _cancelMessage = message
    End Sub

    Public Function GetLine1() As String
        Return _line1
    End Function

    Public Sub SetLine1(ByVal text As String)
        ' The third argument, 1, asks the dialog to compact long paths so they fit the line width.
        ' SetLine2 and SetLine3 pass the same value.
        _dialog.SetLine(1, text, 1, IntPtr.Zero)
        _line1 = text
    End Sub

    Public Function GetLine2() As String
        Return _line2
    End Function

    Public Sub SetLine2(ByVal text As String)
        _dialog.SetLine(2, text, 1, IntPtr.Zero)
        _line2 = text
    End Sub

    Public Function GetLine3() As String
        Return _line3
    End Function

    Public Sub SetLine3(ByVal text As String)
        _dialog.SetLine(3, text, 1, IntPtr.Zero)
        _line3 = text
    End Sub

    Public Function GetTitle() As String
        Return _title
    End Function

    Public Sub SetTitle(ByVal title As String)
        _dialog.SetTitle(title)
        _title = title
    End Sub

    Public Function GetTotal() As Decimal
        Return _total
    End Function

    Public Sub SetTotal(ByVal total As Decimal)
        _total = total
    End Sub

    Public Function GetAnimation() As DialogAnimation
        Return _animation
    End Function

    Public Sub SetAnimation(ByVal animation As DialogAnimation)
        ' The library is loaded at most once and never for None. Repeated calls reuse the same
        ' handle.
        If _libraryHandle = 0 And Not (animation = DialogAnimation.None) Then
            _libraryHandle = LoadLibrary(ResourceStrings.LookupString(892943890))
        End If
        If animation <> DialogAnimation.None Then
            ' None skips the COM call, so the dialog keeps its current animation even though
            ' _animation records None.
            _dialog.SetAnimation(_libraryHandle, CShort(animation))
        End If
        _animation = animation
    End Sub

    Public Function GetShowTimeRemaining() As Boolean
        Return _showTimeRemaining
    End Function

    Public Sub SetShowTimeRemaining(ByVal show As Boolean)
        ' Only stored here. The flag is read when the dialog is next started.
        _showTimeRemaining = show
    End Sub

#End Region

End Class
