''' <summary>
''' Holds the application's serializable settings: connection type, COM port number, last curve
''' database file, high contrast flag, recent worksheet files and default worksheet properties. The
''' constructor fills every field from the private defaults. A new instance therefore starts with a
''' USB connection, port 1, an empty last file name and an empty recent file list. The public string
''' constants are setting names and state names for callers to use; nothing in this class reads
''' them.
''' </summary>
<Serializable()> Public Class Configuration

    Public Const PORT_TYPE As String = "Port Type"
    Public Const COM_PORT_NUMBER As String = "COM Port Number"
    Public Const LAST_FILE As String = "Last Curve DB File"

    Public Const DEFAULT_STATE As String = "Default"
    Public Const INSTALL_STATE As String = "Install"

    ''' <summary>
    ''' These are the values InitializeDefaultValues applies, so a new configuration starts on the
    ''' FTDI USB connection and COM port 1.
    ''' </summary>
    Private Const DEFAULT_PORT_TYPE As CommPort.Connection_Type = CommPort.Connection_Type.FTDI_USB
    Private Const DEFAULT_COM_PORT_NUMBER As Integer = 1
    Private Const DEFAULT_LAST_FILE As String = ""

    Private m_RecentWorksheetFiles As List(Of String)
    Private m_PortType As CommPort.Connection_Type
    Private m_ComPortNumber As Integer
    Private m_LastFile As String

    Private m_IsHighContrastMode As Boolean = False

    Private m_DefaultWorksheetProperties As WorksheetProperties

    Public Property RecentWorksheetFiles() As List(Of String)
        Get
            Return m_RecentWorksheetFiles
        End Get
        Set(ByVal value As List(Of String))
            m_RecentWorksheetFiles = value
        End Set
    End Property

    Public Property DefaultWorksheetProperties() As WorksheetProperties
        Get
            Return m_DefaultWorksheetProperties
        End Get
        Set(ByVal value As WorksheetProperties)
            m_DefaultWorksheetProperties = value
        End Set
    End Property

#Region " Properties "

    Public Property PortType() As CommPort.Connection_Type
        Get
            Return m_PortType
        End Get
        Set(ByVal value As CommPort.Connection_Type)
            m_PortType = value
        End Set
    End Property

    Public Property ComPortNumber() As Integer
        Get
            Return m_ComPortNumber
        End Get
        Set(ByVal value As Integer)
            ' Unlike the selection form, there is no range check here, so any integer, including
            ' 0, is stored.
            m_ComPortNumber = value
        End Set
    End Property

    Public Property LastFile() As String
        Get
            Return m_LastFile
        End Get
        Set(ByVal value As String)
            m_LastFile = value
        End Set
    End Property

    Public Property IsHighContrastMode() As Boolean
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal value As Boolean)
            m_IsHighContrastMode = value
        End Set
    End Property

#End Region

    Public Sub New()
        InitializeDefaultValues()
    End Sub

    ''' <summary>
    ''' Fresh list and WorksheetProperties objects are created, so neither property is Nothing after
    ''' construction unless a caller assigns Nothing later.
    ''' </summary>
    Private Sub InitializeDefaultValues()
        m_RecentWorksheetFiles = New List(Of String)
        m_PortType = DEFAULT_PORT_TYPE
        m_ComPortNumber = DEFAULT_COM_PORT_NUMBER
        m_LastFile = DEFAULT_LAST_FILE
        m_DefaultWorksheetProperties = New WorksheetProperties
    End Sub

End Class
