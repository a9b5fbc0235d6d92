''' <summary>
''' A small window with a progress bar and a line of text, shown with Show while the caller works
''' and closed with Close.
''' </summary>
Public Class DlgProgress
    Inherits Form

    Private lblText As Label
    Private pgbProgress As ProgressBar

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal title As String, ByVal max As Integer, ByVal min As Integer, ByVal stepValue As Integer)
        Me.New()
        Me.Title = title
        Minimun = min
        Maximun = max
        ProgressStep = stepValue
    End Sub

    Private Sub InitializeComponent()
        lblText = New Label
        pgbProgress = New ProgressBar
        SuspendLayout()

        lblText.Name = "lblText"
        lblText.Location = New Point(12, 12)
        lblText.Size = New Size(376, 20)
        lblText.AutoEllipsis = True

        pgbProgress.Name = "pgbProgress"
        pgbProgress.Location = New Point(12, 40)
        pgbProgress.Size = New Size(376, 22)
        pgbProgress.Minimum = 0
        pgbProgress.Maximum = 100
        pgbProgress.Step = 1

        ClientSize = New Size(400, 76)
        Controls.Add(lblText)
        Controls.Add(pgbProgress)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ResumeLayout(False)
    End Sub

    ''' <summary>Caption of the window.</summary>
    Public Property Title() As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property

    ''' <summary>Value of the bar when full.</summary>
    Public Property Maximun() As Integer
        Get
            Return pgbProgress.Maximum
        End Get
        Set(ByVal Value As Integer)
            pgbProgress.Maximum = Value
        End Set
    End Property

    ''' <summary>Value of the bar when empty, and where it starts.</summary>
    Public Property Minimun() As Integer
        Get
            Return pgbProgress.Minimum
        End Get
        Set(ByVal Value As Integer)
            pgbProgress.Minimum = Value
            pgbProgress.Value = pgbProgress.Minimum
        End Set
    End Property

    ''' <summary>How far PerformStep advances the bar.</summary>
    Public Property ProgressStep() As Integer
        Get
            Return pgbProgress.Step
        End Get
        Set(ByVal Value As Integer)
            pgbProgress.Step = Value
        End Set
    End Property

    ''' <summary>
    ''' Advances the bar by one step, shows text and paints at once, so the window stays current
    ''' during the caller's loop.
    ''' </summary>
    Public Sub PerformStep(ByVal text As String)
        pgbProgress.PerformStep()
        lblText.Text = text
        Refresh()
        lblText.Update()
        pgbProgress.Update()
    End Sub

End Class
