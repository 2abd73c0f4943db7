' Lets the user choose between a USB connection and a numbered serial COM port for the curve
' tracer, then test that choice or search for a port where the tracer answers. The PortType and
' ComPortNumber properties hold the selection and stay in step with the radio buttons and the port
' combo box, whose index is the port number minus one. TestTracer and the search both point the
' shared Tracer object at the port under test, then put back its earlier settings. The Tracer must
' therefore be assigned before either button is clicked.
Imports System.ComponentModel
Imports CurveTracer

Public Class ComPortSelectionForm : Inherits Form : Implements IHighContrastMode

    Private Enum PortStatusType
        FOUND
        NOT_FOUND
        UNAVAILABLE
    End Enum

    ''' <summary>
    ''' Highest COM port number that ComPortNumber accepts and that the search scans, so ports run
    ''' from 1 to 15.
    ''' </summary>
    Private Const MAX_COM_PORT As Integer = 15

    Private m_PortType As CommPort.Connection_Type

    Private m_ComPort As Integer = 1

    Private m_Tracer As CurveTracer

    Private m_IsHighContrastMode As Boolean = False
    Private m_ControlHelper As New ControlHelper

    ''' <summary>
    ''' Setting the type also checks the matching radio button, and any type other than FTDI_USB
    ''' checks the COM port button. That button's CheckedChanged handler writes the same type back,
    ''' and the loop stops there because the button is already checked.
    ''' </summary>
    Public Property PortType() As CommPort.Connection_Type
        Get
            Return m_PortType
        End Get
        Set(ByVal value As CommPort.Connection_Type)
            m_PortType = value
            If m_PortType = CommPort.Connection_Type.FTDI_USB Then
                radUsbPort.Checked = True
            Else
                radComPort.Checked = True
            End If
        End Set
    End Property

    Public Property ComPortNumber() As Integer
        Get
            Return m_ComPort
        End Get
        Set(ByVal value As Integer)
            ' Values outside 1 to MAX_COM_PORT are silently ignored, so assigning 0 or 16 leaves
            ' the previous port in place.
            If value > 0 And value <= MAX_COM_PORT Then m_ComPort = value
        End Set
    End Property

    Public Property Tracer() As CurveTracer
        Get
            Return m_Tracer
        End Get
        Set(ByVal value As CurveTracer)
            m_Tracer = value
        End Set
    End Property

    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal value As Boolean)
            ' The form is restyled only when the value actually changes, so setting the same value
            ' twice does no repeated work.
            If m_IsHighContrastMode <> value Then
                m_IsHighContrastMode = value
                UpdateContrastMode()
            End If
        End Set
    End Property

    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByRef mainform As MainForm)
        Me.New()
    End Sub

    ''' <summary>
    ''' Points the Tracer at the given type and port for the length of the test. It returns
    ''' UNAVAILABLE when the port cannot be opened, FOUND when CheckPortConnection finishes without
    ''' throwing, and NOT_FOUND when it throws. Afterwards the Tracer gets back its original type
    ''' and port number.
    ''' </summary>
    Private Function TestTracer(ByVal type As CommPort.Connection_Type, ByVal port As Integer) As PortStatusType

        Dim original_type As CommPort.Connection_Type
        Dim original_port As Integer
        Dim result As PortStatusType = PortStatusType.NOT_FOUND

        'put tracer into expected state
        original_type = Tracer.PortType
        original_port = Tracer.ComPortNumber
        Tracer.PortType = type
        Tracer.ComPortNumber = port

        'open port and check for tracer
        If Tracer.CommPort.IsPortAvailable Then

            ' The port is closed first so the connection check starts from a closed port.
            Tracer.ClosePort()

            Try
                Tracer.CheckPortConnection()
                result = PortStatusType.FOUND
            Catch
                result = PortStatusType.NOT_FOUND
            End Try

        Else
            result = PortStatusType.UNAVAILABLE
        End If
        ' The port is closed on every path, so no test leaves it open.
        Tracer.ClosePort()

        'restore original state
        Tracer.PortType = original_type
        Tracer.ComPortNumber = original_port

        Return result
    End Function

    Private Sub UpdateContrastMode()
        ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)
    End Sub

    ''' <summary>
    ''' Scans COM1 to COM15 in order and stops at the first port where the tracer answers, then
    ''' selects that port in the combo box and in ComPortNumber. Every button is disabled during the
    ''' scan, so the search cannot be restarted or cancelled partway through, and the Tracer's own
    ''' port settings are restored at the end.
    ''' </summary>
    Private Sub butFindTracer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFindTracer.Click
        Dim found As Boolean
        Dim port As Integer
        Dim original_porttype As CommPort.Connection_Type = Tracer.PortType
        Dim original_comport As Integer = Tracer.ComPortNumber

        butTest.Enabled = False
        butFindTracer.Enabled = False
        butCancel.Enabled = False
        butOK.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        'search serial ports for tracer
        Tracer.ClosePort()

        Me.Cursor = Cursors.WaitCursor
        found = False
        For port = 1 To MAX_COM_PORT
            Tracer.PortType = CommPort.Connection_Type.SERIAL
            Tracer.ComPortNumber = port
            Me.Cursor = Cursors.WaitCursor

            If Tracer.CommPort.IsPortAvailable AndAlso TestTracer(PortType, port) = PortStatusType.FOUND Then
                ' The combo index is zero based, so a tracer found on COM3 selects index 2 and
                ' ComPortNumber becomes 3 again.
                cbPort.SelectedIndex = port - 1
                Me.ComPortNumber = (cbPort.SelectedIndex + 1)
                cbPort.Refresh()
                found = True
                Exit For
            End If
        Next
        Me.Cursor = Cursors.Default

        If found Then
            ' On success the loop exited early, so port still holds the matching number. Str puts
            ' a leading space before a positive number.
            MessageBox.Show("Tracer found on COM port " & Str(port), "COM Port", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Unable to find IV Tracer. Check that IV Tracer is connected and turned on", "COM Port", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        butTest.Enabled = True
        butFindTracer.Enabled = True
        butCancel.Enabled = True
        butOK.Enabled = True

        'Restore Tracer Port
        Tracer.PortType = original_porttype
        Tracer.ComPortNumber = original_comport
    End Sub

    Private Sub butTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTest.Click
        Dim result As PortStatusType
        Dim severity As MessageBoxIcon
        Dim msg As String

        butTest.Enabled = False
        butFindTracer.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        ' Tests the form's current selection rather than the Tracer's saved settings, which
        ' TestTracer restores afterwards.
        result = TestTracer(PortType, ComPortNumber)

        ' Each outcome gets its own message and icon, and the wording depends on whether USB or a
        ' serial port is selected.
        Select Case result
            Case PortStatusType.FOUND
                If PortType = CommPort.Connection_Type.FTDI_USB Then
                    msg = "Tracer found on USB port."
                Else
                    msg = "Tracer found on COM port " & Str(ComPortNumber) & "."
                End If
                severity = MessageBoxIcon.Asterisk

            Case PortStatusType.UNAVAILABLE
                If PortType = CommPort.Connection_Type.FTDI_USB Then
                    msg = "Tracer NOT connected to USB port."
                Else
                    msg = "COM port " & Str(ComPortNumber) & " unavailable."
                    ComPortNumber = 0
                End If
                severity = MessageBoxIcon.Error

            Case Else
                If PortType = CommPort.Connection_Type.FTDI_USB Then
                    msg = "Tracer NOT operating on USB port." & vbCrLf & vbCrLf & "Check On-Off switch."
                Else
                    msg = "Tracer NOT found on COM port " & Str(ComPortNumber)
                    ComPortNumber = 0
                End If
                severity = MessageBoxIcon.Warning
        End Select

        MessageBox.Show(msg, "Connection Test", MessageBoxButtons.OK, severity)

        butTest.Enabled = True
        butFindTracer.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ComPortSelectionForm_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim x As Integer = 1

    End Sub

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A ComPortNumber of 1 selects the first combo entry. Setting SelectedIndex raises
        ' SelectedIndexChanged, which writes the same number back.
        cbPort.SelectedIndex = ComPortNumber - 1
        butTest.Enabled = True
        butFindTracer.Enabled = True
    End Sub

    Private Sub radUsbPort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radUsbPort.CheckedChanged
        ' USB needs no port number, so the COM port group is disabled while USB is selected.
        If radUsbPort.Checked Then
            grpComPort.Enabled = False
            PortType = CommPort.Connection_Type.FTDI_USB
        Else
            grpComPort.Enabled = True
        End If
    End Sub

    Private Sub radComPort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radComPort.CheckedChanged
        ' Only the newly checked button updates PortType; the event from the button being
        ' unchecked changes nothing here.
        If radComPort.Checked Then
            grpComPort.Enabled = True
            PortType = CommPort.Connection_Type.SERIAL
        End If
    End Sub

    Private Sub cbPort_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPort.SelectedIndexChanged
        ComPortNumber = cbPort.SelectedIndex + 1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ce As New System.ComponentModel.CancelEventArgs

        OnHelpButtonClicked(ce)

        Dim hp As New System.Windows.Forms.HelpEventArgs(Control.MousePosition)
        OnHelpRequested(hp)


    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\com_port.htm")
    End Sub
End Class
