Option Strict On
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Schema

<Serializable()> _
Public Class IvDataDocument
    Implements IDisposable

    '******************************************************************************************
    '******************************************************************************************
    ' Class for Saving and Retrieving IV Curve Data from Disk Files
    '******************************************************************************************
    '******************************************************************************************

#Region " Constants "

    Public Const DOCUMENT_VERSION As Integer = 100
    Public Const DOCUMENT_EXTENSION As String = ".ivd"
    Public Const XML_FILE_EXTENSION As String = ".xml"
    Public Const IVA_FILE_EXTENSION As String = ".iva"
    Public Const IVM_FILE_EXTENSION As String = ".ivm"

    Public Const DB_COL_NAME_CURVE_ID As String = "CurveID"
    Public Const DB_COL_NAME_NORM_IDX As String = "NormID"
    Public Const DB_COL_NAME_CAT As String = "Category"
    Public Const DB_COL_NAME_CAT_NUM As String = "CatNum"
    Public Const DB_COL_NAME_NAME As String = "Name"
    Public Const DB_COL_NAME_SITE As String = "Site"
    Public Const DB_COL_NAME_SUBSYS As String = "SubSys"
    Public Const DB_COL_NAME_MODULE As String = "ModuleID"
    Public Const DB_COL_NAME_MISC As String = "Misc"
    Public Const DB_COL_NAME_DATE_TIME As String = "Date_Time"
    Public Const DB_COL_NAME_POWER As String = "Power"
    Public Const DB_COL_NAME_ISC As String = "Isc"
    Public Const DB_COL_NAME_VOC As String = "Voc"
    Public Const DB_COL_NAME_IPEAK As String = "Ipeak"
    Public Const DB_COL_NAME_VPEAK As String = "Vpeak"
    Public Const DB_COL_NAME_FILL_FACTOR As String = "FillFactor"
    Public Const DB_COL_NAME_IRRAD1 As String = "Irrad1"
    Public Const DB_COL_NAME_IRRAD2 As String = "Irrad2"
    Public Const DB_COL_NAME_TEMP1 As String = "Temp1"
    Public Const DB_COL_NAME_TEMP2 As String = "Temp2"
    Public Const DB_COL_NAME_GUID As String = "G_ID"
    Public Const DB_COL_NAME_NORMALIZED As String = "Normalized"
    Public Const DB_COL_NAME_NOTES As String = "Notes"
    Public Const DB_COL_NAME_NORM_DATA As String = "NormData"

    Public Const DB_COL_NAME_PYRA_ALPHA1 As String = "PyraAlpha1"
    Public Const DB_COL_NAME_PYRA_ALPHA2 As String = "PyraAlpha2"
    Public Const DB_COL_NAME_PYRA_EO1 As String = "PyraEo1"
    Public Const DB_COL_NAME_PYRA_EO2 As String = "PyraEo2"
    Public Const DB_COL_NAME_PYRA_NAME1 As String = "PyraName1"
    Public Const DB_COL_NAME_PYRA_NAME2 As String = "PyraName2"
    Public Const DB_COL_NAME_PYRA_SN1 As String = "PyraSerNum1"
    Public Const DB_COL_NAME_PYRA_SN2 As String = "PyraSerNum2"
    Public Const DB_COL_NAME_PYRA_TMEAS1 As String = "PyraTmeas1"
    Public Const DB_COL_NAME_PYRA_TMEAS2 As String = "PyraTmeas2"
    Public Const DB_COL_NAME_PYRA_TO1 As String = "PyraTo1"
    Public Const DB_COL_NAME_PYRA_TO2 As String = "PyraTo2"
    Public Const DB_COL_NAME_PYRA_TSOURCE1 As String = "PyraTsource1"
    Public Const DB_COL_NAME_PYRA_TSOURCE2 As String = "PyraTsource2"
    Public Const DB_COL_NAME_PYRA_VMEAS1 As String = "PyraVmeas1"
    Public Const DB_COL_NAME_PYRA_VMEAS2 As String = "PyraVmeas2"
    Public Const DB_COL_NAME_PYRA_VO1 As String = "PyraVo1"
    Public Const DB_COL_NAME_PYRA_VO2 As String = "PyraVo2"

    Public Const DB_COL_NAME_SELECTED As String = "Selected"
    Public Const DB_COL_NAME_AMP_RANGE As String = "AmpRange"
    Private Const EXPORT_COUNT_LIMIT As Integer = 10000

    ' Constants for XML Export Feature
    Private Const XML_EXPORT_VERSION As String = "1.00"
    Private Const XML_NAME_SPACE As String = "http://www.lorrodor.com/ivpc3/xmlns/iv_curves"
    Private Const SCHEMA_FILENAME As String = "IV_Curves.xsd"
#End Region

#Region " Public Types "

    ' Enumeration of different styles of exported Curve File Names
    Public Enum ExportFileTypes
        Unknown
        IVA
        IVM
        XML
    End Enum

    Public Delegate Sub CurveDeletingEventHandler(ByVal sender As IvDataDocument, ByVal curve As IVCurve)
    <NonSerialized()> Private m_CurveDeletingHandler As CurveDeletingEventHandler
    Public Custom Event CurveDeleting As CurveDeletingEventHandler
        AddHandler(ByVal value As CurveDeletingEventHandler)
            m_CurveDeletingHandler = DirectCast([Delegate].Combine(m_CurveDeletingHandler, value), CurveDeletingEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As CurveDeletingEventHandler)
            m_CurveDeletingHandler = DirectCast([Delegate].Remove(m_CurveDeletingHandler, value), CurveDeletingEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As IvDataDocument, ByVal curve As IVCurve)
            If m_CurveDeletingHandler IsNot Nothing Then
                m_CurveDeletingHandler.Invoke(sender, curve)
            End If
        End RaiseEvent
    End Event

    Public Delegate Sub CurveImportedEventHandler(ByVal sender As IvDataDocument, ByVal e As ImportCurvesEventArgs)
    <NonSerialized()> Private m_CurveImportedHandler As CurveImportedEventHandler
    Public Custom Event CurveImported As CurveImportedEventHandler
        AddHandler(ByVal value As CurveImportedEventHandler)
            m_CurveImportedHandler = DirectCast([Delegate].Combine(m_CurveImportedHandler, value), CurveImportedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As CurveImportedEventHandler)
            m_CurveImportedHandler = DirectCast([Delegate].Remove(m_CurveImportedHandler, value), CurveImportedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As IvDataDocument, ByVal e As ImportCurvesEventArgs)
            If m_CurveImportedHandler IsNot Nothing Then
                m_CurveImportedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

#End Region

#Region " Private Variables "

    <NonSerialized()> Private disposedValue As Boolean = False                  'To detect redundant calls
#End Region

#Region " Public Variables "

    <NonSerialized()> Private m_FileName As String

    ' The Current IV Curve Selected and Loaded into the IV Curve Panels
    <NonSerialized()> Private m_LastCurveAdded As IVCurve

#End Region

#Region " Private Variables "

    ' Flag to detect recursive calls when deleting curves
    <NonSerialized()> Private m_IsDeletingCurveFlag As Boolean = False
#End Region

#Region " Public Properties "

    Public Property Dirty() As Boolean
        Get
            If m_dirty Then Return True

            m_dirty = Curves.Dirty
            m_dirty = m_dirty Or AutoFillSetups.Dirty
            m_dirty = m_dirty Or Categories.Dirty
            Return m_dirty
        End Get
        Set(ByVal Value As Boolean)
            m_dirty = Value
            If Value = False Then
                Curves.Dirty = False
                AutoFillSetups.Dirty = False
                Categories.Dirty = False
            End If
        End Set
    End Property
    <NonSerialized()> Private m_dirty As Boolean

    Public Property Version() As Integer
        Get
            Return (m_Version)
        End Get
        Set(ByVal Value As Integer)
            m_Version = Value
        End Set
    End Property
    Private m_Version As Integer

    <Xml.Serialization.XmlIgnore()> _
    Public Property FileName() As String
        Get
            Return (m_FileName)
        End Get
        Set(ByVal Value As String)
            m_FileName = Value
        End Set
    End Property

    Public ReadOnly Property Categories() As CategoryList
        Get
            Return (m_Categories)
        End Get
    End Property
    Private m_Categories As CategoryList

    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property Curves() As CurveList
        Get
            Return (m_IV_Curves)
        End Get
    End Property
    Private m_IV_Curves As CurveList

    Public ReadOnly Property AutoFillSetups() As AutoFillSetupList
        Get
            Return (m_AutoFillSetups)
        End Get
    End Property
    Private m_AutoFillSetups As AutoFillSetupList

    Public Property ViewDescriptors() As List(Of Object)
        Get
            If m_ViewDescriptors Is Nothing Then m_ViewDescriptors = New List(Of Object)
            Return m_ViewDescriptors
        End Get
        Set(ByVal Value As List(Of Object))
            m_ViewDescriptors = Value
        End Set
    End Property
    Private m_ViewDescriptors As List(Of Object)

    Public Property Properties() As WorksheetProperties
        Get
            Return (m_WorksheetProperties)
        End Get
        Set(ByVal Value As WorksheetProperties)
            m_WorksheetProperties = Value
        End Set
    End Property
    Private m_WorksheetProperties As WorksheetProperties

    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property LastCurveAdded() As IVCurve
        Get
            Return (m_LastCurveAdded)
        End Get
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property UnfiledCatNum() As Integer
        Get
            Return (CategoryEntry.UNFILED_CAT_NUM)
        End Get
    End Property

#End Region

#Region " Constructor "

    Public Sub New()

        ' Set the Document Version
        m_Version = DOCUMENT_VERSION

        m_FileName = Nothing

        ' Assign the Current Version Number
        m_Version = DOCUMENT_VERSION

        m_ViewDescriptors = New List(Of Object)
        m_WorksheetProperties = New WorksheetProperties

        ' Create the object for holding the IV Curves
        m_IV_Curves = New CurveList

        ' Create the Category Table
        m_Categories = New CategoryList

        ' Create the List of AUto-Fill Setups
        m_AutoFillSetups = New AutoFillSetupList

        ' Add an "Unfiled" Category that always exists
        m_Categories.Add(CategoryEntry.CreateUnfiledCategory)

        ' Register a Callback for when it changes
        AddHandler Categories.ListChanged, AddressOf Categories_ListChanged

        ' Flag that we are not currently deleting a curve
        m_IsDeletingCurveFlag = False
    End Sub

#End Region

#Region " Binary Serialization Methods "

    Public Shared Function Load(ByVal filename As String) As IvDataDocument
        Dim retList As IvDataDocument = Nothing

        ' If we Successfully DeSerialized the Data, then initialize the type-specific Lists
        retList = LoadBinary(filename)
        retList.FileName = filename

        ' Validate the Data we read off the Disk
        retList.ValidateData()

        ' Initialize the IV Curve Data in the Base Class to the Curve Data in the derived class
        ' This is done so that the base class functions process the data that we just loaded
        Dim IV_Curves As New CurveList
        For Each curve As IVCurve In retList.Curves
            IV_Curves.Add(curve)
        Next
        retList.m_IV_Curves = IV_Curves

        ' Do the same for the Category Lists
        Dim Categories As New CategoryList
        For Each catEntry As CategoryEntry In retList.Categories
            Categories.Add(catEntry)
        Next
        retList.m_Categories = Categories

        Dim AutoFillSetupList As New AutoFillSetupList
        For Each AutoFillEntry As AutoFillSetup In retList.m_AutoFillSetups
            AutoFillSetupList.Add(AutoFillEntry)
        Next
        retList.m_AutoFillSetups = AutoFillSetupList

        ' Register a Callback for when it changes
        AddHandler retList.Categories.ListChanged, AddressOf retList.Categories_ListChanged

        ' Return the reconstituted list to the caller
        Load = retList
    End Function
    Private Sub ValidateData()
        Me.ValidateCategoryList()
        Me.ValidateAutoFillList()
        Me.ValidateCurveList()

        ' Set the Reference to this document object in all of the Curves
        For Each ivr As IVCurve In Me.Curves
            ivr.DataDocument = Me
        Next
    End Sub
    ' Perform Sanity checks on the Category List
    Private Sub ValidateCategoryList()

        ' Make sure that the Category List Object exists
        If Me.Categories Is Nothing Then m_Categories = New CategoryList
        Dim catNumList As New List(Of Integer)
        Dim dupList As New List(Of CategoryEntry)

        ' Search for Redundant Category Numbers
        For Each catEntry As CategoryEntry In Me.Categories
            If catNumList.Contains(catEntry.Number) Then dupList.Add(catEntry)
            catNumList.Add(catEntry.Number)
        Next

        ' If we found redundant Category Nummbers, then make an attempt to patch the error
        If dupList.Count > 0 Then
            MessageBox.Show("Categories with duplicate ID numbers were found, and removed.", "Category Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            For Each catEntry As CategoryEntry In dupList
                Me.Categories.Remove(catEntry)
            Next
        End If

        ' Make sure the Unfiled Category is present
        If Me.Categories.FindByNumber(CategoryEntry.UNFILED_CAT_NUM) Is Nothing Then
            Me.Categories.Add(CategoryEntry.CreateUnfiledCategory)
        End If
    End Sub
    ' Perform Sanity checks on the AutoFill Settings List
    Private Sub ValidateAutoFillList()

        ' Make sure that the Category List Object exists
        If Me.AutoFillSetups Is Nothing Then m_AutoFillSetups = New AutoFillSetupList
        Dim AutoFillNameList As New List(Of String)
        Dim dupList As New List(Of AutoFillSetup)

        ' Search for Redundant Category Numbers
        For Each AutoFillSetup As AutoFillSetup In Me.AutoFillSetups
            If AutoFillNameList.Contains(AutoFillSetup.AutoFillName) Then dupList.Add(AutoFillSetup)
            AutoFillNameList.Add(AutoFillSetup.AutoFillName)

            ' Check that curves category is still present
            If Me.Categories.FindByNumber(AutoFillSetup.CategoryNumber) Is Nothing Then
                AutoFillSetup.CategoryNumber = CategoryEntry.UNFILED_CAT_NUM
            End If
        Next

        ' If we found redundant Category Numbers, then make an attempt to patch the error
        If dupList.Count > 0 Then
            MessageBox.Show("Auto-Fill Setups with duplicate names were found, and removed.", "Auto-Fill Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            For Each AutoFillSetup As AutoFillSetup In dupList
                Me.AutoFillSetups.Remove(AutoFillSetup)
            Next
        End If
    End Sub
    Private Sub ValidateCurveList()

        ' Make sure that the Curve List Object exists
        If Me.Curves Is Nothing Then m_IV_Curves = New CurveList
        Dim CurveIDList As New List(Of Integer)
        Dim dupList As New List(Of IVCurve)

        ' Search for Redundant Curve Numbers
        For Each curveEntry As IVCurve In Me.Curves
            If CurveIDList.Contains(curveEntry.CurveID) Then dupList.Add(curveEntry)
            CurveIDList.Add(curveEntry.CurveID)

            ' Check that curves category is still present
            If Me.Categories.FindByNumber(curveEntry.CategoryNumber) Is Nothing Then
                curveEntry.CategoryNumber = CategoryEntry.UNFILED_CAT_NUM
            End If
        Next

        ' If we found redundant Category Numbers, then make an attempt to patch the error
        If dupList.Count > 0 Then

            ' Fix the Duplicate ID Error
            For Each curveEntry As IVCurve In dupList
                curveEntry.CurveID = GetUniqueCurveId()
            Next
        End If
    End Sub

    ' Load the Data Document from a Disk File
    Private Shared Function LoadBinary(ByVal filename As String) As IvDataDocument
        Dim retList As IvDataDocument = Nothing

        ' Make sure we were actually passed a file name. If we
        ' Were passed Nothing, then throw an exception
        If filename Is Nothing Then Throw New Exception("IV Data Document Path cannot be ""Nothing"" ")

        ' Declare a pointer to the file stream from which the 
        ' Curve Data is read.
        Dim fs As System.IO.FileStream = Nothing

        ' Open the file whose path was passed to us
        fs = System.IO.File.OpenRead(filename)

        ' Create a Binary Formatter object for de-serializing the data
        Dim serializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        serializer.Binder = New PyranometerSettings.SettingsBinder(True)

        ' If we Successfully open the disk file, then Deserialize the data
        retList = DirectCast(serializer.Deserialize(fs), IvDataDocument)

        ' Close the Data file
        fs.Close()

        ' Return a reference to the list to the calling routine
        LoadBinary = retList
    End Function

#End Region

#Region " Import Methods "

    ' Read the IV Curve Data from an IVA format disk file
    Public Function ImportIvaData(ByVal filename As String) As CurveList

        ' Declare a pointer to the file stream from which the IVA Data
        ' is read.
        Dim fs As System.IO.FileStream = Nothing
        Dim ivr As IVCurve

        Dim retList As CurveList = New CurveList
        Dim record As List(Of String) = Nothing

        ivr = Nothing
        Try
            ' Open the IVA File
            fs = System.IO.File.OpenRead(filename)
            Dim sr As New System.IO.StreamReader(fs)

            ' Read the data from the Disk File
            Do While Not sr.EndOfStream
                record = IVCurve.GetIvaRecord(sr)
                If Not record Is Nothing Then

                    ' Create a new Curve
                    ivr = AddNewCurve()

                    ' Load the IVA Record into the Curve object
                    ivr.ImportIVA(record)

                    ' Use the File Name for the Curve name if there is no
                    ' curve name and if a file name was given
                    If ivr.Name.Length = 0 Then ivr.Name = System.IO.Path.GetFileName(filename)

                    ' Add the new IVA Curve to the List and raise the CurveImported event
                    retList.Add(ivr)
                    RaiseEvent CurveImported(Me, New ImportCurvesEventArgs(ivr, -1, -1))
                    ivr = Nothing
                Else
                    Throw New Exception("Unable to import IV curve file """ & filename & """.")
                End If
            Loop
        Catch ex As Exception
            Dim handler As New ExceptionHandler
            Dim result As DialogResult = handler.LogExceptionWithUserResponse(ex)

            ' Remove the curve whose record failed to import.
            If ivr IsNot Nothing Then DeleteCurve(ivr)
        Finally
            If Not (fs Is Nothing) Then fs.Close()
        End Try
        Return retList
    End Function
    ' Read the IV Curve Data from an XML Formatted Disk file
    Public Function ImportXmlData(ByVal filename As String) As CurveList
        Dim fs As System.IO.FileStream = Nothing
        Dim xmlVersion As String = ""
        Dim numberOfCurves As Integer
        Dim schema As XmlSchemaSet
        Dim retList As CurveList = New CurveList

        schema = New XmlSchemaSet

        Dim xmlCurve As IVCurve = Nothing
        Dim xmlNum As Integer = -1
        Dim importCount As Integer = 0
        Try
            Dim reader As XmlReader
            Dim settings As XmlReaderSettings
            Dim schemaPath As String

            Try
                settings = New XmlReaderSettings
                schemaPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & System.IO.Path.DirectorySeparatorChar & SCHEMA_FILENAME
                schema.Add(Nothing, schemaPath)

                settings.IgnoreWhitespace = True
                settings.Schemas = schema
                settings.ValidationType = ValidationType.Schema
                AddHandler settings.ValidationEventHandler, AddressOf XML_Schema_ValidationEventHandler

                reader = XmlReader.Create(filename, settings)

                ' Read the XML file until we find a document
                Do Until reader.EOF
                    If reader.NodeType = XmlNodeType.Element Then

                        ' Get the Element name into a string much like the enumerated constant 
                        Select Case reader.LocalName
                            Case "Version"
                                xmlVersion = reader.ReadElementContentAsString()
                            Case "NumberOfCurves"
                                xmlNum = reader.ReadElementContentAsInt
                            Case "Curve"

                                ' Get the data for one curve
                                reader.ReadStartElement("Curve")
                                xmlCurve = AddNewCurve()
                                Try
                                    xmlCurve.ReadXML(reader)
                                    retList.Add(xmlCurve)
                                Catch ex As Exception

                                    ' If the curve is invalid, remove it and continue
                                    If xmlCurve IsNot Nothing Then DeleteCurve(xmlCurve)
                                End Try
                                reader.ReadEndElement()

                                ' Count and report the number of Imported curves
                                importCount = importCount + 1
                                RaiseEvent CurveImported(Me, New ImportCurvesEventArgs(xmlCurve, importCount, xmlNum))
                            Case Else

                                ' Skip any elements that we do not recognize
                                reader.Read()
                        End Select
                    ElseIf reader.NodeType = XmlNodeType.XmlDeclaration Then
                        reader.Read()
                    Else
                        reader.Read()
                    End If
                Loop
                reader.Close()
            Catch ex As Exception
                ' Take out the curve the error cut short
                If importCount < retList.Count Then DeleteCurve(xmlCurve) : retList.Remove(xmlCurve)
                Dim AbortText As String
                AbortText = "XML Data Error. Not all curves were imported." & vbCrLf
                AbortText = AbortText & "First " & importCount.ToString & " IV curves were imported before the error."
                MessageBox.Show(AbortText, "Import Errors", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            If Not (fs Is Nothing) Then fs.Close()
        End Try
        Return (retList)
    End Function
    Private Sub XML_Schema_ValidationEventHandler(ByVal sender As Object, ByVal e As ValidationEventArgs)
        Dim ErrCode As Integer

        If e.Severity = XmlSeverityType.Error Then
            Throw New Exception("The IV Curve XML Data File is Invalid", e.Exception)
        Else
            ErrCode = 1
        End If
    End Sub

#End Region

#Region " Save Methods "

    Public Sub Save()
        SaveAs(FileName)
    End Sub
    Public Sub SaveAs(ByVal filename As String)
        SaveBinaryAs(filename)
        Dirty = False   ' Note that saving the data resets the dirty flag
    End Sub
    Public Sub SaveBinaryAs(ByVal filename As String)
        ' Make sure we were actually passed a file name. 
        ' If we were passed Nothing, then throw an exception
        If filename Is Nothing Then Throw New Exception("Filename cannot be nothing")

        Dim fs As System.IO.FileStream = Nothing

        Try
            ' Open the file for write access
            fs = System.IO.File.Open(filename, System.IO.FileMode.Create)

            Dim serializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            serializer.Serialize(fs, Me)

            ' If we are successful, then mark the FileName property of the List object
            ' to this file name. 
            Me.FileName = filename
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
        Return
    End Sub

#End Region

#Region " Export Methods "

    ' Export the selected curves as Binary Data to a Disk File
    Public Sub Export(ByVal curves As CurveList, _
                      ByVal filename As String, _
                      ByVal fileType As ExportFileTypes)

        If curves Is Nothing Then Exit Sub
        If curves.Count > 0 Then
            Select Case fileType
                Case ExportFileTypes.IVA
                    ExportCurvesAsIvaFiles(curves, filename)
                Case ExportFileTypes.IVM
                    ExportCurvesAsIvmFile(curves, filename)
                Case Else
                    ExportCurvesAsXml(curves, filename)
            End Select
        End If
    End Sub
    ' Export Multiple IV Curves to an IVA formatted text file
    Public Sub ExportCurvesAsIvmFile(ByVal exportCurves As CurveList, ByVal fileName As String)
        Dim fs As System.IO.FileStream = Nothing
        Dim sw As System.IO.StreamWriter = Nothing

        Try
            ' Open the disk file for write access
            fs = System.IO.File.Open(fileName, System.IO.FileMode.Create)
            sw = New System.IO.StreamWriter(fs)

            For Each Ivr As IVCurve In exportCurves
                Ivr.ExportAsIva(sw)
            Next
            sw.Flush()
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
        Return
    End Sub
    ' Export a single IV Curves to an IVA formatted text file
    Public Sub ExportCurvesAsIvaFiles(ByVal exportCurves As CurveList, ByVal fileBaseName As String)

        ' Sequence that distinguishes the multiple file names
        Dim fileRoot As String
        Dim fileNameSeq As Integer = 0
        Dim filename As String

        ' Folder in which the sequenced files are written
        Dim fileDir As String = Nothing
        If Not String.IsNullOrEmpty(fileBaseName) Then fileDir = System.IO.Path.GetDirectoryName(fileBaseName)
        If fileDir Is Nothing Then fileDir = ""

        ' If There are multiple IV Curves, use a file name
        ' Sequencer to avoid overriting files.
        If exportCurves.Count > 1 Then
            For Each ivr As IVCurve In exportCurves
                Do
                    fileNameSeq = fileNameSeq + 1
                    fileRoot = System.IO.Path.GetFileNameWithoutExtension(fileBaseName) & fileNameSeq.ToString
                    filename = System.IO.Path.Combine(fileDir, fileRoot & System.IO.Path.GetExtension(fileBaseName))

                    ' Make sure we do not infinitely loop trying to build a unique file name
                    If fileNameSeq > EXPORT_COUNT_LIMIT Then
                        MessageBox.Show("Unable to build unique export file name. Export Aborted", _
                                        "IVPC Export", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                Loop While System.IO.File.Exists(filename)
                ExportIvaFile(filename, ivr)
            Next
        ElseIf exportCurves.Count = 1 Then

            ' No need to use the sequence number if there is only one curve to export
            ExportIvaFile(fileBaseName, exportCurves.Item(0))
        End If
    End Sub
    Public Sub ExportIvaFile(ByVal filename As String, ByVal curve As IVCurve)
        Dim fs As System.IO.FileStream = Nothing
        Dim sw As System.IO.StreamWriter = Nothing

        Try
            ' Open the disk file for write access
            fs = System.IO.File.Open(filename, System.IO.FileMode.Create)
            sw = New System.IO.StreamWriter(fs)

            curve.ExportAsIva(sw)
            sw.Flush()
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
        Return
    End Sub

    ' Export an IV Curve to an XML file format
    Public Sub ExportCurvesAsXml(ByVal exportCurves As CurveList, ByVal filename As String)

        ' Make sure we were actually passed a file name. 
        ' If we were passed Nothing, then throw an exception
        If filename Is Nothing Then Throw New Exception("Filename cannot be nothing")

        ' Declare objects that are used to write the XML Formatted Data to disk files.
        Dim xmlWriter As XmlWriter = Nothing

        Try
            Dim schemaPath As String
            Dim schemaSource As String
            Dim message As String
            Try

                ' Copy the Schema Definition file to the target directory if it is not already there
                schemaPath = System.IO.Path.GetDirectoryName(filename) & System.IO.Path.DirectorySeparatorChar & SCHEMA_FILENAME
                If My.Computer.FileSystem.FileExists(schemaPath) = False Then
                    schemaSource = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & System.IO.Path.DirectorySeparatorChar & SCHEMA_FILENAME
                    My.Computer.FileSystem.CopyFile(schemaSource, schemaPath)
                End If
            Catch ex As Exception
                message = "Unable to copy IV_Curves.xsd XML schema file to the destination folder." & vbCrLf & vbCrLf
                message = message & "Continue without creating the schema file ?"
                If MessageBox.Show(message, "Error Writing Schema File", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.No Then
                    Exit Sub
                End If
            End Try

            Dim xmlSettings As New XmlWriterSettings
            xmlSettings.ConformanceLevel = ConformanceLevel.Document
            xmlSettings.Indent = True
            xmlWriter = XmlWriter.Create(filename, xmlSettings)
            xmlWriter.WriteStartDocument(True)
            xmlWriter.WriteStartElement("IV_Curves", XML_NAME_SPACE)
            xmlWriter.WriteElementString("Version", XML_EXPORT_VERSION)
            xmlWriter.WriteElementString("NumberOfCurves", exportCurves.Count.ToString)
            For Each exportCurve As IVCurve In exportCurves
                exportCurve.WriteXML(xmlWriter)
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()

        Finally
            If xmlWriter IsNot Nothing Then
                xmlWriter.Flush()
                xmlWriter.Close()
            End If
        End Try
    End Sub

#End Region

#Region "Add and Delete Curve Methods "

    Public Function CreateNewCurve() As IVCurve
        Dim retCurve As New IVCurve(Me)
        Return retCurve
    End Function
    Public Function CreateNewCurveInitializedLike(ByRef sourceCurve As IVCurve) As IVCurve
        Dim retCurve As New IVCurve(Me)

        retCurve.Voc = 0
        retCurve.Isc = 0
        retCurve.PeakPower = 0
        retCurve.FillFactor = 0
        retCurve.Ipeak = 0
        retCurve.Vpeak = 0
        retCurve.Normalized = False
        retCurve.NormSourceGUID = Guid.Empty
        retCurve.NormData = ""  ' An Xml array

        If Not sourceCurve Is Nothing Then
            retCurve.Name = sourceCurve.Name
            retCurve.Site = sourceCurve.Site
            retCurve.Subsys = sourceCurve.Subsys
            retCurve.ModuleID = sourceCurve.ModuleID
            retCurve.Misc = sourceCurve.Misc
            retCurve.Notes = sourceCurve.Notes
            retCurve.Irrad1 = sourceCurve.Irrad1.Clone
            retCurve.Irrad2 = sourceCurve.Irrad2.Clone
            retCurve.Temp1 = sourceCurve.Temp1.Clone
            retCurve.Temp2 = sourceCurve.Temp2.Clone
            retCurve.AmpRange = sourceCurve.AmpRange
            If Me.IsValidCategoryNumber(sourceCurve.CategoryNumber) Then
                retCurve.CategoryNumber = sourceCurve.CategoryNumber
            Else
                retCurve.CategoryNumber = Me.UnfiledCatNum
            End If
        End If
        Return retCurve
    End Function

    Public Function AddNewCurve() As IVCurve
        Dim retCurve As IVCurve = CreateNewCurve()

        ' Add the Curve to our list of curves
        AddCurve(retCurve)

        ' Return a pointer to the new IV Curve data object
        Return retCurve
    End Function
    Public Function AddNewCurveLike(ByVal sourceCurve As IVCurve) As IVCurve

        ' Create a new instance
        Dim retCurve As IVCurve = CreateNewCurveInitializedLike(sourceCurve)

        ' Add the Curve to our list of curves
        AddCurve(retCurve)

        ' Return a pointer to the new IV Curve data object
        Return retCurve
    End Function
    Public Function AddCopyOfCurve(ByVal sourceCurve As IVCurve) As IVCurve

        ' Create a new instance  of the Curve class
        Dim newCurve As IVCurve = sourceCurve.Clone

        ' If the copied curve belongs to a different document, then
        ' add a unique ID to new curve and assign the pasted curve 
        ' to the "Unfiled" category
        If sourceCurve.DataDocument IsNot Me Then
            newCurve.DataDocument = Me
            newCurve.CategoryNumber = CategoryEntry.UNFILED_CAT_NUM
        End If

        ' Add the Curve to our list of curves
        AddCurve(newCurve)

        ' Make sure the category Number is valid
        If IsValidCategoryNumber(newCurve.CategoryNumber) = False Then
            newCurve.CategoryNumber = Me.UnfiledCatNum
        End If

        ' Return a reference to the newly created curve
        Return (newCurve)
    End Function

    Public Sub AddCurve(ByRef curve As IVCurve)
        ' After we've added the curve to the list We need to give the entries their 
        ' Unique records number. Their row number is the ID number that uniquely  
        ' Identifies each row. Find the Maximum Rownumber in the Table and add
        ' 1 to it to use for a new Record
        If curve.DataDocument IsNot Me Then
            AddCopyOfCurve(curve)
        Else
            ' We need to Give the new curve a sequential number that is unique within
            ' The Worksheet. This sequence number is used to associate normalized values
            ' with the corresponding curve from which they are derived. We also need to scan
            ' all of the other IV curves to make sure we do not reuse any existing numbers in 
            ' the spreadsheet.
            curve.CurveID = GetUniqueCurveId()

            ' Add the pasted data into the list of Curves associated with this worksheet object
            Me.Curves.Add(curve)

            ' Remember the last curve number added for use in the refresh and delete methods
            m_LastCurveAdded = curve
        End If
    End Sub
    Private Function GetUniqueCurveId() As Integer
        Dim retNum As Integer = 0

        ' Loop through all of the IV curves in the list looking for the
        ' largest (most recent) curve number
        For Each ivr As IVCurve In Me.Curves
            If (ivr.CurveID > retNum) Then retNum = ivr.CurveID
        Next

        ' Add 1 to the highest curve number to 
        ' get a Unique curve Number for the new curve
        retNum = retNum + 1
        Return (retNum)
    End Function
    Public Sub DeleteCurve(ByRef curve As IVCurve)
        Try
            If m_IsDeletingCurveFlag Then
                ' ERROR, We have called ourself recurrsively while deleting the options of this object
                Dim ErrCode As Integer = 1
                Exit Sub
            Else
                m_IsDeletingCurveFlag = True
            End If
            Try
                ' Make sure a curve was passed
                If curve Is Nothing Then Exit Sub

                ' Raise the event that notifies the UI that 
                ' the IVCurve is being deleted
                RaiseEvent CurveDeleting(Me, curve)

                ' remove the reference from the Document's pointer array
                Me.Curves.Remove(curve)
            Finally
                m_IsDeletingCurveFlag = False
            End Try
        Catch ex As Exception
            Dim ErrCode As Integer = 1
        End Try
    End Sub
    Public Sub DeleteCurves(ByRef curves As CurveList)
        Dim deleteCurveList As New List(Of IVCurve)

        If curves Is Nothing Then Exit Sub
        For Each delCurve As IVCurve In curves
            deleteCurveList.Add(delCurve)
        Next
        For Each delCurve As IVCurve In deleteCurveList
            Me.DeleteCurve(delCurve)
        Next
    End Sub

#End Region

#Region " Other Public Methods "

    Public Function GetCheckedCurves() As CurveList
        Dim retCurves As New CurveList

        ' Add any curves whose checkbox is checked to the return list
        For Each ivr As IVCurve In Me.Curves
            If ivr.Checked Then retCurves.Add(ivr)
        Next
        Return (retCurves)
    End Function
    Public Function IsValidCategoryNumber(ByVal catnum As Integer) As Boolean
        If Me.Categories.FindByNumber(catnum) Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Sub AddCategory(ByVal name As String)
        Dim newEntry As CategoryEntry

        ' Attempt to add the name to the changes list
        For Each entry As CategoryEntry In Categories
            If entry.Name.ToUpper = name.ToUpper Then Exit Sub
        Next

        ' Add a new Entry to the Changes List
        newEntry = Categories.AddNew()

        ' Copy the new Entry into the Changes List
        newEntry.Name = name
    End Sub

    Public Function GetCatNum(ByVal name As String) As Integer
        Dim entry As CategoryEntry = Me.Categories.FindByName(name)
        If entry IsNot Nothing Then Return entry.Number
        Return CategoryEntry.UNFILED_CAT_NUM
    End Function
    Public Function GetLastCurveUsingCategory(ByVal categoryName As String) As IVCurve
        Dim retCurve As IVCurve = Nothing
        Dim catNum As Integer = Me.GetCatNum(categoryName)

        If catNum = -1 Then catNum = CategoryEntry.UNFILED_CAT_NUM
        Try
            Dim LastDateTime As DateTime = Date.MinValue

            For Each ivr As IVCurve In Me.Curves

                ' Skip Normalized Curves and Curves filed in other categories
                If ivr.CategoryNumber <> catNum Then Continue For
                If ivr.Normalized Then Continue For

                ' Find the Latest Curve in the specified category
                If ivr.Date_Time >= LastDateTime Then
                    LastDateTime = ivr.Date_Time
                    retCurve = ivr
                End If
            Next
        Catch ex As Exception
            Dim ErrCode As Integer = 1
        End Try
        Return (retCurve)
    End Function
    Public Function Curve(ByVal id As Integer) As IVCurve
        Return Me.Curves.FindCurve(id)
    End Function
    Public Function GetAutoFillSettings(ByVal autoFillName As String) As AutoFillSetup
        Return (AutoFillSetups.FindByName(autoFillName))
    End Function
    Public Function GetCurvesFromID_List(ByVal curveID_List As List(Of Integer)) As CurveList
        Dim retList As New CurveList

        For Each curveID As Integer In curveID_List
            retList.Add(Me.Curves.FindCurve(curveID))
        Next
        Return retList
    End Function

    Private Sub Categories_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If e.ListChangedType <> System.ComponentModel.ListChangedType.ItemDeleted Then Return

        For Each ivr As IVCurve In Curves
            If Categories.FindByNumber(ivr.CategoryNumber) Is Nothing Then ivr.CategoryNumber = CategoryEntry.UNFILED_CAT_NUM
        Next
        For Each autoFill As AutoFillSetup In AutoFillSetups
            If Categories.FindByNumber(autoFill.CategoryNumber) Is Nothing Then
                autoFill.CategoryNumber = CategoryEntry.UNFILED_CAT_NUM
            End If
        Next
    End Sub

#End Region

#Region " Disposal Routine "

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Remove the Event Handler for the category list changed event
                RemoveHandler Me.Categories.ListChanged, AddressOf Me.Categories_ListChanged
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

End Class
