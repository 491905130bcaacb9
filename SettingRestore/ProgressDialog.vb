''' <summary>
''' Shows a progress dialog on its own STA background thread, so the calling thread can keep working
''' and push updates. Show starts the thread, whose Run builds a dlgProgress from the current field
''' values, and then blocks until the form first activates. After that, setters store their field
''' and marshal the matching Set helper onto the form's thread with Invoke. The cancel button and
''' any close attempt the user makes both set the canceled flag, which the caller polls through
''' Canceled. Only Close lets the form actually close, after which Run disposes it.
''' </summary>
Public Class ProgressDialog
    Implements IDisposable

    ''' <summary>
    ''' Set by the cancel button or by a close attempt from the user, and reset by Show.
    ''' </summary>
    Private _canceled As Boolean = False

    ''' <summary>
    ''' Loop mode shows a marquee bar and wraps the value instead of tracking it against Maximum.
    ''' </summary>
    Private _modeLoop As Boolean = False

    ''' <summary>
    ''' Lock object used only by GetCanceled.
    ''' </summary>
    Private ReadOnly canceledSyncObject As New Object()

    Private form As dlgProgress
    ''' <summary>
    ''' Released by form_Activated, so Show does not return before form has been created and shown.
    ''' </summary>
    Private startEvent As System.Threading.ManualResetEvent
    ''' <summary>
    ''' Stops a second Show, so each instance can be shown only once.
    ''' </summary>
    Private showed As Boolean = False
    ''' <summary>
    ''' Set by Close so that form_Closing lets the close through and Dispose skips its own disposal.
    ''' </summary>
    Private closing As Boolean = False
    Private ownerForm As Form

    Private thread As System.Threading.Thread


    Private Property GetCanceled() As Boolean
        Get
            SyncLock Me.canceledSyncObject
                Return _canceled
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock Me.canceledSyncObject
                _canceled = value
            End SyncLock
        End Set
    End Property

    Public WriteOnly Property SetLoop() As Boolean
        Set(ByVal Value As Boolean)
            _modeLoop = Value
            ' Turning loop mode on sets the wrap point to 1000. Run reads this mode once, so it
            ' must be set before Show.
            If _modeLoop Then
                _maximum = 1000
            End If
        End Set
    End Property

    Public WriteOnly Property DisablCancel() As Boolean
        Set(ByVal Value As Boolean)
            If Value Then
                ' Marshals straight to form, so Show must have completed first. Setting False does
                ' nothing.
                form.Invoke(New MethodInvoker(AddressOf SetBtnCancelMode))
            End If
        End Set
    End Property

    Public ReadOnly Property Location() As Point
        Get
            ' Reads form directly, so it only works after Show.
            Return form.Location
        End Get
    End Property

    Dim _topmost As Boolean = True
    Public WriteOnly Property TopMost As Boolean
        Set(ByVal value As Boolean)
            _topmost = value
            If Not form Is Nothing Then
                form.Invoke(New MethodInvoker(AddressOf SetTopMost))
            End If
        End Set
    End Property

    Private _title As String = "進行状況"
    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal Value As String)
            _title = Value
            ' Before Show the value is only stored, and Run copies it into the form. After Show,
            ' Invoke applies it on the form's thread and waits until it is done.
            If Not form Is Nothing Then
                form.Invoke(New MethodInvoker(AddressOf SetTitle))
            End If
        End Set
    End Property


    Private _minimum As Integer = 0
    Public Property Minimum() As Integer
        Get
            Return _minimum
        End Get
        Set(ByVal Value As Integer)
            _minimum = Value
            If Not form Is Nothing Then
                form.Invoke(New MethodInvoker(AddressOf SetProgressMinimum))
            End If
        End Set
    End Property

    Private _maximum As Integer = 100
    Public Property Maximum() As Integer
        Get
            Return _maximum
        End Get
        Set(ByVal Value As Integer)
            _maximum = Value
            If Not form Is Nothing Then
                form.Invoke(New MethodInvoker(AddressOf SetProgressMaximun))
            End If
        End Set
    End Property

    Private _value As Integer = 0
    Public Property Value() As Integer
        Get
            Return _value
        End Get
        Set(ByVal Value As Integer)
            _value = Value
            ' _total keeps the raw count even when loop mode wraps _value.
            _total = Value
            If Not form Is Nothing Then
                ' With Maximum 1000 from SetLoop, Value = 999 shows 999, while Value = 1000 stores
                ' 0 and Total stays 1000.
                If _modeLoop Then
                    If Value < _maximum Then
                    Else
                        _value = 0
                    End If
                End If
                form.Invoke(New MethodInvoker(AddressOf SetProgressValue))
            End If
        End Set
    End Property

    Private _total As Integer = 0
    Public ReadOnly Property Total() As Integer
        Get
            Return _total
        End Get
    End Property

    Public Sub CountUp()
        _value += 1
        _total += 1
        ' In loop mode only the counters advance. The marquee bar needs no value, so nothing is
        ' marshaled.
        If _modeLoop Then Exit Sub
        If Not form Is Nothing Then
            If _modeLoop Then
                If Value < _maximum Then
                Else
                    _value = 0
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
            form.Invoke(New MethodInvoker(AddressOf SetProgressValue))
        End If
    End Sub

    Private _message As String = ""
    Public Property Message() As String
        Get
            Return _message
        End Get
        Set(ByVal Value As String)
            _message = Value
            If Not form Is Nothing Then
                form.Invoke(New MethodInvoker(AddressOf SetMessage))
            End If
        End Set
    End Property

    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _canceled
        End Get
    End Property


    Public Sub Show(ByVal owner As Form)
        If showed Then
            Throw New System.Exception("ダイアログは一度表示されています。")
        End If
        showed = True
        _canceled = False

        ' Created unsignaled, so the WaitOne below waits for form_Activated.
        startEvent = New System.Threading.ManualResetEvent(False)

        ownerForm = owner

        thread = New System.Threading.Thread(AddressOf Run)
        thread.IsBackground = True
        ' Windows Forms needs an STA thread. IsBackground keeps this thread from holding the
        ' process open.
        thread.SetApartmentState(System.Threading.ApartmentState.STA)
        thread.Start()

        ' Blocks until the first Activated (or Shown) event, so form exists before any setter calls Invoke.
        startEvent.WaitOne()
    End Sub

    Public Sub Show()
        Call Show(Nothing)
    End Sub

    Private Sub Run()
        ' The form is created on the worker thread and belongs to it, so all later access from
        ' other threads goes through Invoke.
        form = New dlgProgress()

        form.Text = _title
        AddHandler form.btnCancel.Click, New EventHandler(AddressOf Button1_Click)
        AddHandler form.Closing, New System.ComponentModel.CancelEventHandler(AddressOf form_Closing)
        AddHandler form.Activated, New EventHandler(AddressOf form_Activated)
        AddHandler form.Shown, New EventHandler(AddressOf form_Activated)
        AddHandler form.Load, New EventHandler(AddressOf form_Load)

        form.ProgressBar1.Minimum = _minimum
        form.ProgressBar1.Maximum = _maximum
        form.ProgressBar1.Value = _value
        ' The bar style is fixed here, so changing SetLoop after Show does not switch it.
        If _modeLoop Then
            form.ProgressBar1.Style = ProgressBarStyle.Marquee
        Else
            form.ProgressBar1.Style = ProgressBarStyle.Blocks
        End If
        If Not ownerForm Is Nothing Then
            form.StartPosition = FormStartPosition.Manual
            ' Centers the dialog on the owner with integer division. For example, owner Left 100
            ' and Width 800 with form Width 400 give Left 100 + (800 - 400) \ 2 = 300.
            form.Left = ownerForm.Left + (ownerForm.Width - form.Width) \ 2
            form.Top = ownerForm.Top + (ownerForm.Height - form.Height) \ 2
        End If


        ' ShowDialog runs the form's message loop on this thread and returns only once the form
        ' closes.
        form.ShowDialog()
        form.Dispose()
    End Sub

    Public Sub Close()
        ' Must be set before the close request, or form_Closing refuses the close and marks the
        ' dialog canceled.
        closing = True
        form.Invoke(New MethodInvoker(AddressOf form.Close))
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' After Close, Run disposes the form itself once ShowDialog returns.
        If closing Then Return
        ' Without Close, the form is disposed on its own thread.
        form.Invoke(New MethodInvoker(AddressOf form.Dispose))
    End Sub

    Private Sub SetProgressValue()
        ' Each helper runs on the form's thread through Invoke and reads its backing field at that
        ' moment. The IsDisposed check skips updates after disposal.
        If Not form Is Nothing And form.IsDisposed = False Then
            form.ProgressBar1.Value = _value
        End If
    End Sub

    Private Sub SetMessage()
        If Not form Is Nothing And form.IsDisposed = False Then
            form.lblMsg.Text = _message
        End If
    End Sub

    Private Sub SetBtnCancelMode()
        If Not form Is Nothing And form.IsDisposed = False Then
            form.btnCancel.Enabled = False
            form.btnCancel.Visible = False
        End If
    End Sub

    Private Sub SetTopMost()
        If Not form Is Nothing And form.IsDisposed = False Then
            form.TopMost = _topmost
        End If
    End Sub

    Private Sub SetTitle()
        If Not form Is Nothing And form.IsDisposed = False Then
            form.Text = _title
        End If
    End Sub

    Private Sub SetProgressMaximun()
        If Not form Is Nothing And form.IsDisposed = False Then
            form.ProgressBar1.Maximum = _maximum
        End If
    End Sub
    Private Sub SetProgressMinimum()
        If Not form Is Nothing And form.IsDisposed = False Then
            form.ProgressBar1.Minimum = _minimum
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only raises the flag. The work loop must poll Canceled and then call Close.
        _canceled = True
    End Sub


    Private Sub form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' A close that Close did not start, such as from the title bar button, is refused and
        ' treated as a cancel request.
        If Not closing Then
            e.Cancel = True
            _canceled = True
        End If
    End Sub

    Private Sub form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Drops the Activated handler after the first activation. Shown stays wired, and setting
        ' an event that is already signaled has no further effect.
        RemoveHandler form.Activated, New EventHandler(AddressOf form_Activated)
        startEvent.Set()
    End Sub
End Class
