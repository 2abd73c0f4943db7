' A modal authorization form that settles how the program may run and exposes that choice through
' RunMode, which starts as DONT_RUN. Entering a valid key through EnterKeyForm sets FULL, and
' Continue then closes the form with OK. Without FULL, Continue asks about limited mode and sets
' LIMITED only on Yes. Exit puts the mode back to DONT_RUN.
Imports System.Windows.Forms
Partial Public Class NagScreen

    Inherits System.Windows.Forms.Form

    Public Enum RunModeType
        DONT_RUN = 0
        LIMITED
        FULL
    End Enum
    ''' <summary>
    ''' Because it starts at DONT_RUN, any way of leaving the form that sets no mode means the
    ''' program should not run.
    ''' </summary>
    Private m_RunMode As RunModeType = RunModeType.DONT_RUN

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property RunMode() As RunModeType
        Get
            Return m_RunMode
        End Get
        Set(ByVal Value As RunModeType)
            m_RunMode = Value
        End Set
    End Property

    Private Sub NagScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub butBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBuy.Click
        Dim bif As New BuyIVPC
        bif.ShowDialog()
    End Sub

    Private Sub butAuthorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAuthorize.Click
        Dim ekf As New EnterKeyForm
        ekf.ShowDialog()
        '
        '   If the key was entered ok then we can start running the program
        '      
        If ekf.IsKeyValid Then
            ' A valid key only upgrades the mode and leaves the form open, so the user still
            ' presses Continue to close it with OK.
            m_RunMode = RunModeType.FULL
        End If
    End Sub

    Private Sub butContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butContinue.Click
        If RunMode = RunModeType.FULL Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        End If

        Dim dr As DialogResult = _
            MessageBox.Show("Start IVPC In Limited Mode?", _
            "Run In Limited Mode", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Answering No changes neither the mode nor DialogResult, so the form stays open for
        ' another choice.
        If dr = Windows.Forms.DialogResult.Yes Then
            m_RunMode = RunModeType.LIMITED
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub butExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExit.Click
        m_RunMode = RunModeType.DONT_RUN
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\authorization.htm")
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub
End Class
