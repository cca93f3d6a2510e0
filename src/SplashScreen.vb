Public NotInheritable Class SplashScreen

#Region "Class Members & Constructors :"
    '======================================================
    Private Const TickInterval As Integer = 1000
    ''' <summary>
    ''' Minimum display time counted in timer ticks; with the 1000 ms interval this is about three
    ''' seconds after Load.
    ''' </summary>
    Private Const minimumDisplayTime As Integer = 3

    Private ReadOnly _LoadTime As Date
    Private _TickCount As Integer
    ''' <summary>
    ''' Set when a close was refused, so that later ticks retry it; without it an early close
    ''' request would simply be lost.
    ''' </summary>
    Private _CloseRequested As Boolean

    Private Logger As log4net.ILog


    Sub New()

        ' Captured at construction, before InitializeComponent, and exposed through LoadTime.
        _LoadTime = Now

        '------------------------------------------------------------
        Me.Logger = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

        Me.Logger.Debug("X---X New - Start")

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Initialisieren Sie alle Komponenten in InitializeComponent() bedingt durch den 
        ' Aufruf.

        Me.Logger.Debug("X---X New - End")
    End Sub

#End Region

#Region "Properties :"
    '======================================================
    Private _ApplicationTitle As String
    Public Property ApplicationTitle() As String
        Get
            Return _ApplicationTitle
        End Get
        Set(ByVal value As String)
            _ApplicationTitle = value
        End Set
    End Property

    Private _ApplicationSubtitle As String
    Public Property ApplicationSubtitle() As String
        Get
            Return _ApplicationSubtitle
        End Get
        Set(ByVal value As String)
            _ApplicationSubtitle = value
        End Set
    End Property

    Private _ApplicationDescription As String
    Public Property ApplicationDescription() As String
        Get
            Return _ApplicationDescription
        End Get
        Set(ByVal value As String)
            _ApplicationDescription = value
        End Set
    End Property

    Private _ApplicationVersion As String
    Public Property ApplicationVersion() As String
        Get
            Return _ApplicationVersion
        End Get
        Set(ByVal value As String)
            _ApplicationVersion = value
        End Set
    End Property

    Private _ApplicationCopyRight As String
    Public Property ApplicationCopyRight() As String
        Get
            Return _ApplicationCopyRight
        End Get
        Set(ByVal value As String)
            _ApplicationCopyRight = value
        End Set
    End Property

    Public ReadOnly Property LoadTime() As Date
        Get
            Return _LoadTime
        End Get
    End Property
#End Region

#Region "Methods :"
    '======================================================
    Private Sub SplashScreen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Logger.Debug("X---X SplashScreen_FormClosing - Start")

        ' Example: a Close at 1.5 s sees _TickCount 1, so it is cancelled and flagged. Tick 2
        ' retries and is cancelled again. Tick 3 raises the count to 3, and that close goes
        ' through.
        If (_TickCount < minimumDisplayTime) Then
            e.Cancel = True
            _CloseRequested = True
        Else
            e.Cancel = False
        End If

        Me.Logger.Debug(String.Format("X---X Cancel Closing - {0}", e.Cancel))
        Me.Logger.Debug("X---X SplashScreen_FormClosing - End")
    End Sub

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Me.Logger.Debug("X---X SplashScreen_Load - Start")

        ' ApplicationTitle must be set before Load, because ToUpper on Nothing throws.
        Me.ApplicationTitleLabel.Text = Me.ApplicationTitle.ToUpper()
        Me.AppSubtitleLabel.Text = Me.ApplicationSubtitle
        Me.VersionLabel.Text = System.String.Format(VersionLabel.Text, ApplicationVersion.Split(New Char() {"."c})(0), ApplicationVersion.Split(New Char() {"."c})(1), ApplicationVersion.Split(New Char() {"."c})(2), ApplicationVersion.Split(New Char() {"."c})(3))
        Me.CopyrightLabel.Text = ApplicationCopyRight

        Me.CloseTimer.Interval = TickInterval
        Me.CloseTimer.Enabled = True
        Me.CloseTimer.Start()

        Me.Logger.Debug("X---X SplashScreen_Load - End")
    End Sub

    Private Sub CloseTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseTimer.Tick
        Me.Logger.Debug("X---X CloseTimer_Tick - Start")

        _TickCount += 1
        ' Only a close that was refused earlier is retried here, so the timer never closes the
        ' form on its own.
        If _CloseRequested Then
            Me.Close()
        End If

        Me.Logger.Debug("X---X CloseTimer_Tick - End")
    End Sub

#End Region
End Class
