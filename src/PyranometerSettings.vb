Imports System.ComponentModel
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Collections.ObjectModel

''' <summary>
''' The whole object graph goes through BinaryFormatter, so every field type must be serializable
''' and accepted by SettingsBinder.
''' </summary>
<Serializable()> _
Public Class PyranometerSettings
    Implements ICloneable

    ' Inputs
    Private m_PyranometerInputs As BindingList(Of PyranometerInput)

    ' Pyranometers
    Private m_Pyranometers As BindingList(Of Pyranometer)

    Public Property PyranometerInputs() As BindingList(Of PyranometerInput)
        Get
            Return m_PyranometerInputs
        End Get
        Set(ByVal value As BindingList(Of PyranometerInput))
            ' Stores the given list itself, including Nothing. No copy is made.
            m_PyranometerInputs = value
        End Set
    End Property

    Public Property Pyranometers() As BindingList(Of Pyranometer)
        Get
            Return m_Pyranometers
        End Get
        Set(ByVal value As BindingList(Of Pyranometer))
            m_Pyranometers = value
        End Set
    End Property

    Public Sub New()
        InitializeDefaultValues()
    End Sub

    Public Function Clone() As PyranometerSettings
        Return DirectCast(Cloner.CloneObject(Me), PyranometerSettings)
    End Function

    Public Sub SaveAs(ByVal filename As String)
        If filename Is Nothing Then Throw New Exception("Filename cannot be nothing")

        Dim fs As FileStream = Nothing

        Try
            ' Open the stream write only mode
            fs = File.Open(filename, FileMode.Create)

            ' Create the BinaryFormatter
            Dim formatter As New BinaryFormatter

            ' Write the entire settings object
            formatter.Serialize(fs, Me)

        Finally
            ' The stream is closed even when opening succeeded but serialization threw.
            If fs IsNot Nothing Then fs.Close()
        End Try

        Return
    End Sub

    Public Shared Function Load(ByVal filename As String) As PyranometerSettings
        Dim pyraSettings As PyranometerSettings = Nothing

        ' Check for null value
        If filename Is Nothing Then Throw New Exception("Filename cannot be nothing")

        Dim fs As FileStream = Nothing

        Try
            ' Open the stream read only mode
            fs = File.OpenRead(filename)

            ' Create binary formatter object
            Dim formatter As New BinaryFormatter
            ' Without the binder, the file could name any loadable type.
            formatter.Binder = New SettingsBinder

            ' Deserialize the settings
            pyraSettings = DirectCast(formatter.Deserialize(fs), PyranometerSettings)

        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try

        Return pyraSettings
    End Function

    Private Sub InitializeDefaultValues()
        ' Both lists start empty rather than Nothing.
        m_Pyranometers = New BindingList(Of Pyranometer)
        m_PyranometerInputs = New BindingList(Of PyranometerInput)
    End Sub

    ' We must implement this to make use of the Cloner to deep copy.
    Private Function CloneObject() As Object Implements ICloneable.Clone
        Return Me.Clone()
    End Function

    ' Only allows the types that make up a settings file to be deserialized. Worksheets,
    ' normalization settings and the configuration pass ownTypes True: then any of the program's
    ' own types passes, and what a worksheet holds besides: Guids, the Hashtable of column widths
    ' and the Object items of its list of views.
    Friend NotInheritable Class SettingsBinder
        Inherits SerializationBinder

        Private ReadOnly m_OwnTypes As Boolean

        Friend Sub New(Optional ByVal ownTypes As Boolean = False)
            m_OwnTypes = ownTypes
        End Sub

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' With throwOnError False an unresolvable name yields Nothing. Either way, one
            ' unexpected type fails the whole load.
            Dim t As Type = Type.GetType(typeName & ", " & assemblyName, False)
            If t Is Nothing OrElse Not IsAllowed(t) Then
                Throw New SerializationException("Unexpected type in settings file: " & typeName)
            End If
            Return t
        End Function

        Private Function IsAllowed(ByVal t As Type) As Boolean
            ' An array is accepted only when its element type is, for example Pyranometer().
            If t.IsArray Then Return IsAllowed(t.GetElementType())
            If t.IsGenericType Then
                Dim def As Type = t.GetGenericTypeDefinition()
                ' Only these three collection definitions pass, and each type argument is checked
                ' in turn. BindingList(Of Pyranometer) passes, but a Dictionary never does.
                If def IsNot GetType(BindingList(Of )) AndAlso def IsNot GetType(List(Of )) AndAlso def IsNot GetType(Collection(Of )) Then Return False
                For Each arg As Type In t.GetGenericArguments()
                    If Not IsAllowed(arg) Then Return False
                Next
                Return True
            End If
            ' IsPrimitive covers Double, Integer and Boolean, which hold the calibration values.
            Return t Is GetType(PyranometerSettings) OrElse t Is GetType(PyranometerInput) OrElse _
                t Is GetType(Pyranometer) OrElse t Is GetType(PyranometerInput.TEMP_SOURCE) OrElse _
                t.IsPrimitive OrElse t Is GetType(String) OrElse (m_OwnTypes AndAlso _
                (t.Assembly Is GetType(PyranometerSettings).Assembly OrElse t Is GetType(Guid) OrElse _
                t Is GetType(Hashtable) OrElse t Is GetType(Object)))
        End Function
    End Class

End Class
