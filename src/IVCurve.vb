' Holds one measured current-voltage curve: its points, the peak-power figures derived from them,
' descriptive text, sensor readings, and a link to an owning IvDataDocument that supplies
' categories and other curves. Points come in three ways: from a tracer result through
' UpdateCurveData, from a tagged IVA text record read by GetIvaRecord and parsed by ImportIVA, or
' from XML through ReadXML. CalcPeakPower then derives peak power, its voltage and current, and
' fill factor. The same state goes back out as an IVA record, XML, tab-separated text or a
' labelled report. Every property setter raises PropertyChanged only when the stored value
' changes, so bound views see imports and recalculations field by field.
Imports System.ComponentModel
Imports System.Xml

<Serializable()> Public Class IVCurve
    Implements System.ComponentModel.INotifyPropertyChanged
    Implements System.ICloneable
    ''' <summary>
    ''' Each numeric kind has a pair of formats and a threshold. Values at or above the threshold
    ''' use the second format in the Format helpers below, which shows one decimal place fewer, so
    ''' large readings stay compact.
    ''' </summary>
    Public Const VOLTS_FORMAT As String = "{0:#,##0.000}"
    Public Const VOLTS_FORMAT2 As String = "{0:#,##0.00}"
    Public Const VOLTS_FORMAT_THRESHOLD As Single = 100
    Public Const AMPS_FORMAT As String = "{0:#,##0.000}"
    Public Const AMPS_FORMAT2 As String = "{0:#,##0.00}"
    Public Const AMPS_FORMAT_THRESHOLD As Single = 100
    Public Const POWER_FORMAT As String = "{0:#,##0.0}"
    Public Const POWER_FORMAT2 As String = "{0:#,##0}"
    Public Const POWER_FORMAT_THRESHOLD As Single = 1000
    Public Const FILLFACTOR_FORMAT As String = "{0:#,##0.0}"
    Public Const DATE_FORMAT As String = "{0:MM/dd/yyyy}"
    Public Const TIME_FORMAT As String = "{0:HH:mm:ss}"

    Public Const BAD_VOC As Double = -999.0
    Public Const NOT_NORMALIZD As Integer = -1

    ''' <summary>
    ''' Subscribers live in this field, and it is marked NonSerialized, so serializing a curve
    ''' leaves its listeners out and a deserialized copy starts with none.
    ''' </summary>
    <NonSerialized()> Private m_PropertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler

    ''' <summary>
    ''' Custom accessors store handlers in the NonSerialized field above instead of a
    ''' compiler-generated backing field that serialization would include.
    ''' </summary>
    Public Custom Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As System.ComponentModel.PropertyChangedEventHandler)
            m_PropertyChangedHandler = DirectCast([Delegate].Combine(m_PropertyChangedHandler, value), System.ComponentModel.PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As System.ComponentModel.PropertyChangedEventHandler)
            m_PropertyChangedHandler = DirectCast([Delegate].Remove(m_PropertyChangedHandler, value), System.ComponentModel.PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
            ' The guard means raising the event with no subscribers does nothing instead of
            ' throwing.
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Every setter routes through here with its property name, and that name must match the
    ''' property for data bindings to refresh.
    ''' </summary>
    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

    ''' <summary>
    ''' A document is required because Category, OriginalCurve and the category lookup at the end of
    ''' ReadXML all go through it. Text fields start empty rather than Nothing, so the Trim, Length
    ''' and Replace calls in the import and export paths have a string to work on.
    ''' </summary>
    Public Sub New(ByVal datadoc As IvDataDocument)
        If datadoc Is Nothing Then Throw New Exception("IV Data Document cannot be nothing")
        m_DataDocument = datadoc

        m_Points = New List(Of CurveTracer.IVpair)
        Me.CategoryNumber = DataDocument.UnfiledCatNum
        m_Name = ""
        m_Site = ""
        m_SubSys = ""
        m_ModuleID = ""
        m_Notes = ""
        m_Misc = ""
        m_Temp1 = New Temperature
        m_Temp1.Value = -9999
        m_Temp2 = New Temperature
        m_Temp2.Value = -9999
        m_Irrad1 = New Irradiance
        m_Irrad2 = New Irradiance
        m_Voc = 0.0
        m_Isc = 0.0
        m_Power = 0.0
        m_FillFactor = 0.0
        m_Ipeak = 0.0
        m_Vpeak = 0.0
        m_AmpRange = CurveTracer.AmpRange.High

        m_DateTime = Now
        m_Checked = False
        m_Normalized = False
        m_NormSourceGUID = Guid.Empty
        ' Each new curve gets a fresh identity here. ReadXML replaces it when the XML holds a GUID
        ' that parses.
        m_GUID = Guid.NewGuid
    End Sub


#Region "NonDatabase Edit Methods"
    Public Sub BeginEdit()

    End Sub


    Public Sub EndEdit()

    End Sub

    ''' <summary>
    ''' Without settings, the descriptive fields are blanked and category 1 and the high amp range
    ''' are applied. With settings, each text field is copied and every occurrence of
    ''' replacementToken in it is swapped for replacementString. For example, a Name of "Panel #"
    ''' with token "#" and replacement "7" becomes "Panel 7".
    ''' </summary>
    Public Sub FillCurveWithSettings(ByRef settings As AutoFillSetup, ByVal replacementString As String, ByVal replacementToken As String)
        BeginEdit()
        If settings Is Nothing Then
            Name = ""
            Site = ""
            Subsys = ""
            ModuleID = ""
            Misc = ""
            Notes = ""
            CategoryNumber = 1
            AmpRange = CurveTracer.AmpRange.High
        Else
            ' Passing a property ByRef makes Visual Basic copy the edited string back through the
            ' setter after ReplaceTokens returns. The replacement therefore lands in the property
            ' and can raise a second change event. The function's return value is not used.
            Name = settings.Name : ReplaceTokens(Name, replacementString, replacementToken)
            Site = settings.Site : ReplaceTokens(Site, replacementString, replacementToken)
            Subsys = settings.Subsys : ReplaceTokens(Subsys, replacementString, replacementToken)
            ModuleID = settings.ModuleID : ReplaceTokens(ModuleID, replacementString, replacementToken)
            Misc = settings.Misc : ReplaceTokens(Misc, replacementString, replacementToken)
            Notes = settings.Notes : ReplaceTokens(Notes, replacementString, replacementToken)

            AmpRange = settings.AmpRange
            CategoryNumber = settings.CategoryNumber
        End If
        EndEdit()
    End Sub

    ''' <summary>
    ''' Changes the caller's string through the ByRef argument and also returns the new text.
    ''' </summary>
    Private Function ReplaceTokens(ByRef s As String, ByVal replacement As String, ByVal placeHolder As String) As String
        s = s.Replace(placeHolder, replacement)
        Return s
    End Function
#End Region

#Region "Point & Data Manipulation"
    ''' <summary>
    ''' Voc and Isc are assigned before CalcPeakPower runs because the fill factor divides by their
    ''' product. Existing points are discarded first, so the curve ends up holding exactly the
    ''' tracer's points.
    ''' </summary>
    Public Sub UpdateCurveData(ByVal curveData As CurveTracer.CurveDataType)
        Voc = curveData.Voc
        Isc = curveData.Isc

        Date_Time = curveData.Time

        Me.DeleteAllPoints()
        For Each pt As CurveTracer.IVpair In curveData.Points
            AddPoint(pt)
        Next

        CalcPeakPower()
    End Sub

    ''' <summary>
    ''' Wraps the pair in an IVpair. Nothing is recalculated, so call CalcPeakPower after a batch of
    ''' additions.
    ''' </summary>
    Public Sub AddPoint(ByVal volts As Double, ByVal amps As Double)
        Dim point As CurveTracer.IVpair
        point.Volts = volts
        point.Amps = amps
        AddPoint(point)
    End Sub

    ''' <summary>
    ''' Appends to the live list and raises no change notification.
    ''' </summary>
    Public Sub AddPoint(ByVal Point As CurveTracer.IVpair)
        Points.Add(Point)
    End Sub

    ''' <summary>
    ''' The Windows Forms clipboard needs a single-threaded apartment thread, so call this from the
    ''' UI thread. The same text is also returned to the caller.
    ''' </summary>
    Public Function CopyDataPointsToClipBoard() As String
        Dim text As String = DataPointsToText()
        Clipboard.SetDataObject(text)
        Return text
    End Function

    ''' <summary>
    ''' Produces one header row, then one tab-separated row per point, with volts times amps as the
    ''' third column. Numbers are formatted by ToString in the current culture. With no points, only
    ''' the header is returned.
    ''' </summary>
    Public Function DataPointsToText() As String
        Dim text As String
        Dim data As List(Of CurveTracer.IVpair)
        Dim current As Double
        text = "Volts" + vbTab + "Amps" + vbTab + "Watts" + vbCrLf

        data = Points
        If data.Count > 0 Then
            For Each dPoint As CurveTracer.IVpair In data
                ' Despite its name, current holds the point's power here.
                current = dPoint.Volts * dPoint.Amps
                text += dPoint.Volts.ToString + vbTab + dPoint.Amps.ToString + vbTab + current.ToString + vbCrLf
            Next
        End If
        Return text
    End Function

    ''' <summary>
    ''' Lays curves side by side. Each curve owns three columns, and rows run to the length of the
    ''' longest curve. For example, curves with 3 and 1 points give a six-column header and three
    ''' data rows. Rows two and three carry the first curve's values followed by three empty fields
    ''' for the second curve.
    ''' </summary>
    Public Shared Function DataPointsToText(ByVal curves As CurveList) As String
        Dim line As String
        Dim linePart As String
        Dim current As Double
        Dim volts As Double
        Dim lines As List(Of List(Of CurveTracer.IVpair))
        Dim point As CurveTracer.IVpair
        Dim sindex As Integer
        Dim mxCount As Integer
        Dim watts As Double

        line = ""
        sindex = 0
        mxCount = -1
        lines = New List(Of List(Of CurveTracer.IVpair))
        ' The header gets one Volts/Amps/Watts triple per curve, in list order, which is the same
        ' order the data columns use below.
        For Each curve As IVCurve In curves
            lines.Add(curve.Points)   ' Keep a list of each curve's points
            mxCount = Math.Max(mxCount, curve.Points.Count) ' Find the largest set of points
            line += "Volts" + vbTab + "Amps" + vbTab + "Watts" + vbTab
        Next
        ' Removes the final separator so the header ends on Watts rather than on an empty extra
        ' column.
        line = line.Remove(line.LastIndexOf(vbTab), 1)
        line += vbCrLf
        If mxCount > 0 Then
            For sindex = 0 To mxCount - 1
                linePart = ""
                For Each curveLine As List(Of CurveTracer.IVpair) In lines
                    ' A curve shorter than the current row, or a point where any value is NaN,
                    ' contributes three tabs. This keeps later curves in their own column
                    ' positions.
                    If sindex < curveLine.Count Then
                        point = curveLine(sindex)
                        current = point.Amps
                        volts = point.Volts
                        watts = current * volts
                        If Double.IsNaN(volts) Or Double.IsNaN(current) Or Double.IsNaN(watts) Then
                            linePart += vbTab + vbTab + vbTab
                        Else
                            linePart += volts.ToString + vbTab + current.ToString + vbTab + watts.ToString + vbTab
                        End If
                    Else
                        linePart += vbTab + vbTab + vbTab
                    End If
                Next
                ' Each row's trailing tab is removed the same way as the header's, which keeps the
                ' field count equal on every line.
                linePart = linePart.Remove(linePart.LastIndexOf(vbTab), 1)
                line += linePart + vbCrLf
            Next
        End If
        Return line
    End Function

    Public Sub DeleteAllPoints()
        Points.Clear()
    End Sub

    ''' <summary>
    ''' Scans every point for the largest volts-times-amps product and records that point's voltage
    ''' and current. The running maximum starts at 0 and ties use &gt;=, so the last point reaching
    ''' the maximum wins. A curve with no points, or with only negative products, reports 0 for peak
    ''' power, Vpeak and Ipeak.
    ''' </summary>
    Public Sub CalcPeakPower()
        Dim maxPower As Double = 0
        Dim current As Double = 0
        Dim voltage As Double = 0
        Dim watts As Double

        For Each pt As CurveTracer.IVpair In Points
            watts = pt.Volts * pt.Amps
            If watts >= maxPower Then
                maxPower = watts
                voltage = pt.Volts
                current = pt.Amps
            End If
        Next
        ' Fill factor is the peak power as a percentage of Voc times Isc. For example, Voc 40 V,
        ' Isc 8 A and a 240 W peak give 100 * 240 / 320 = 75. A zero or negative product yields 0
        ' instead of dividing.
        watts = Voc * Isc
        If watts > 0 Then
            FillFactor = 100 * maxPower / watts
        Else
            FillFactor = 0.0
        End If

        PeakPower = maxPower
        Ipeak = current
        Vpeak = voltage
    End Sub

    ''' <summary>
    ''' Builds label-tab-value lines for display. Numbers pass through the shared Format helpers,
    ''' Misc and Notes put their text on the line below the label, and lines of three spaces act as
    ''' separators.
    ''' </summary>
    Public Function GetFormatedReport() As List(Of String)
        Dim report As New List(Of String)
        report.Add("IV Curve Detail Data")
        report.Add("Date Time" + (vbTab + Date_Time.ToString))
        report.Add("Name" + (vbTab + Name))
        report.Add("Category" + (vbTab + Category.Name))
        report.Add("Site" + (vbTab + Site))
        report.Add("Sub System" + (vbTab + Subsys()))
        report.Add("Module ID" + (vbTab + ModuleID()))
        report.Add("Misc" + (vbCrLf + Misc))
        report.Add("   ")
        report.Add("PeakPower" + (vbTab + FormatPower(PeakPower)))
        report.Add("Vpeak" + (vbTab + FormatVolts(Vpeak)))
        report.Add("Ipeak" + (vbTab + FormatAmps(Ipeak)))
        report.Add("Voc" + (vbTab + FormatVolts(Voc)))
        report.Add("Isc" + (vbTab + FormatAmps(Isc)))
        report.Add("FillFactor" + (vbTab + FormatFillFactor(FillFactor)))
        report.Add("Irrad1" + (vbTab + Irrad1.ToString()))
        report.Add("Irrad2" + (vbTab + Irrad2.ToString()))
        report.Add("Temp1" + (vbTab + Temp1.ToString()))
        report.Add("Temp2" + (vbTab + Temp2.ToString()))
        report.Add("   ")
        report.Add("Curve ID" + (vbTab + CurveID.ToString))
        report.Add("GUID" + (vbTab + GUID.ToString))
        report.Add("AmpRange" + (vbTab + AmpRange.ToString()))
        report.Add("   ")
        report.Add("Notes" + (vbCrLf + Notes))
        report.Add("   ")
        ' Only normalized curves list their source GUID and NormData. NormData is pretty-printed
        ' by XmlHelper, with Normalized_Curve passed as a root element name.
        If (Normalized) Then
            report.Add("Normalized" + (vbTab + "Yes"))
            report.Add("Source GUID" + (vbTab + NormSourceGUID.ToString()))

            Dim fmtFlags As New XmlHelper.XmlFormatFlags
            fmtFlags.InsertBlankLines = True
            fmtFlags.IndentElements = True

            Dim roots As New List(Of String)
            roots.Add("Normalized_Curve")
            report.Add(XmlHelper.GetFormattedText(NormData(), roots, fmtFlags))
        Else
            report.Add("Normalized" + (vbTab + "No"))
        End If
        Return report
    End Function
#End Region

#Region "Import / Export IVA File"
    ''' <summary>
    ''' Reads one IVA record by collecting non-empty lines until one starting with E, which is kept
    ''' as the record's last line. Blank lines are skipped. If the stream ends before an E line,
    ''' Nothing is returned and the partial lines are dropped, so a caller can loop until Nothing to
    ''' read every complete record.
    ''' </summary>
    Public Shared Function GetIvaRecord(ByVal sr As System.IO.StreamReader) As List(Of String)
        Dim line As String
        Dim rec As New List(Of String)
        Dim result As List(Of String) = Nothing

        Do Until sr.EndOfStream()
            line = sr.ReadLine()
            If line Is Nothing Then
                Return Nothing
            End If

            If line.Length > 0 Then
                rec.Add(line)
                If line(0) = "E" Then
                    result = rec
                    Exit Do
                End If
            End If
        Loop
        Return result
    End Function

    Public Sub ImportIVA(ByVal lines As List(Of String))
        Date_Time = CDate(Nothing)
        Me.Irrad1 = New Irradiance
        Me.Irrad2 = New Irradiance
        Me.Temp1 = New Temperature
        Me.Temp2 = New Temperature

        For Each line As String In lines
            ParseIVA_Line(line)
        Next
    End Sub

    ''' <summary>
    ''' The first token is a one-letter tag, and device is everything after it, trimmed, so text
    ''' fields keep their inner spaces. Numeric fields go through Val, which reads a leading number
    ''' and gives 0 when there is none. Unknown tags, including E and blank lines, match no case and
    ''' change nothing.
    ''' </summary>
    Private Sub ParseIVA_Line(ByVal line As String)
        Dim parts As String()
        Dim sep() As Char = {" "c, ControlChars.Tab}
        Dim device As String

        line = CleanWhitespace(line)
        parts = line.Split(sep)
        If parts.Length < 1 Then
            Return
        ElseIf (parts.Length = 1) Then
            device = ""
        Else
            device = Trim(line.Substring(parts(0).Length))
        End If

        Select Case parts(0)
            Case "F"
                Name = device
            Case "D"
                sep = {"-"c}
                Dim dateParts() As String = device.Split(sep)
                If (dateParts.Length = 3) Then
                    ' Date_Time starts at the minimum DateTime (year 1, month 1, day 1), so adding
                    ' the parsed value minus that base sets each part. For month m, day d and year
                    ' y, this adds y-1 years, m-1 months and d-1 days. The order is
                    ' month-day-year, matching ExportAsIva, and lines without exactly three parts
                    ' are ignored.
                    Date_Time = Date_Time.AddYears(CInt(Val(dateParts(2))) - CDate(Nothing).Year)
                    Date_Time = Date_Time.AddMonths(CInt(Val(dateParts(0))) - CDate(Nothing).Month)
                    Date_Time = Date_Time.AddDays(CInt(Val(dateParts(1))) - CDate(Nothing).Day)
                End If
            Case "T"
                sep = {":"c}
                Dim timeParts() As String = device.Split(sep)
                If (timeParts.Length = 3) Then
                    ' Uses the same offset scheme, with a base time of midnight, so "T 13:05:09"
                    ' adds 13 hours, 5 minutes and 9 seconds.
                    Date_Time = Date_Time.AddHours(CInt(Val(timeParts(0))) - CDate(Nothing).Hour)
                    Date_Time = Date_Time.AddMinutes(CInt(Val(timeParts(1))) - CDate(Nothing).Minute)
                    Date_Time = Date_Time.AddSeconds(CInt(Val(timeParts(2))) - CDate(Nothing).Second)
                End If
            Case "S"
                Me.Site = device
            Case "B"
                Me.Subsys = device
            Case "M"
                Me.ModuleID = device
            Case "P"
                ' Editing the existing sensor objects raises no PropertyChanged for Temp1 or
                ' Irrad1, because those setters fire only when a different object is assigned. The
                ' IVA record carries no input source, so it is set to UNKNOWN.
                Me.Temp1.Value = Val(device)
                Me.Temp1.InputSource = Temperature.InputSourceEnum.UNKNOWN
            Case "Q"
                Me.Temp2.Value = Val(device)
                Me.Temp2.InputSource = Temperature.InputSourceEnum.UNKNOWN
            Case "R"
                Me.Irrad1.Value = Val(device)
                Me.Irrad1.InputSource = Irradiance.InputSourceEnum.UNKNOWN
            Case "U"
                Me.Irrad2.Value = Val(device)
                Me.Irrad2.InputSource = Irradiance.InputSourceEnum.UNKNOWN
            Case "X"
                Me.Misc = device

            Case "H"
                Me.Isc = Val(device)
            Case "O"
                Me.Voc = Val(device)
            Case "C"
                Me.Ipeak = Val(device)
            Case "K"
                Me.Vpeak = Val(device)
            Case "W"
                Me.PeakPower = Val(device)
            Case "L"
                Me.FillFactor = Val(device)

            Case "N"
                ' Successive N lines are joined with CRLF, reversing how ExportAsIva splits notes.
                ' An empty first N line leaves Notes empty, so an exported empty note reads back
                ' as empty.
                Me.Notes = If(Me.Notes.Length > 0, Me.Notes + vbCrLf, "") + device

            Case "A"
                ' A and G lines need three numbers after the tag. A shorter line makes the index
                ' throw, and the exception propagates out of ImportIVA.
                Me.Irrad1.Pyranometer.Vo = Val(parts(1))
                Me.Irrad1.Pyranometer.Alpha = Val(parts(2))
                Me.Irrad1.Pyranometer.Tref = Val(parts(3))

            Case "G"
                Me.Irrad2.Pyranometer.Vo = Val(parts(1))
                Me.Irrad2.Pyranometer.Alpha = Val(parts(2))
                Me.Irrad2.Pyranometer.Tref = Val(parts(3))

            Case "I"
                Me.AddPoint(Val(parts(2)), Val(parts(1)))

        End Select
    End Sub

    ''' <summary>
    ''' Collapses every run of spaces, tabs and null characters to one space and trims the ends. For
    ''' example, "I", tab, space, "1.5", two nulls, space, "20" becomes "I 1.5 20".
    ''' </summary>
    Private Function CleanWhitespace(ByVal str As String) As String
        Dim cleaned As String = ""
        Dim c As String
        Dim i As Integer
        str = Trim(str)
        Dim prevBlank As Boolean = False
        For i = 0 To str.Length - 1
            c = str(i)
            If (c <> " ") And (c <> vbTab) And (c <> vbNullChar) Then
                cleaned += c
                prevBlank = False
            ElseIf Not prevBlank Then
                cleaned += " "
                prevBlank = True
            End If
        Next
        Return Trim(cleaned)
    End Function

    ''' <summary>
    ''' Writes one record in the layout ParseIVA_Line reads, ending with the E line that
    ''' GetIvaRecord treats as the terminator. Category, GUID, amp range and normalization data are
    ''' not part of this format. Dates use month-day-year and times use 24-hour clock, so the D and
    ''' T parsers can split them on - and :.
    ''' </summary>
    Public Sub ExportAsIva(ByVal sw As System.IO.StreamWriter)
        sw.WriteLine("F " + Trim(Me.Name))
        sw.WriteLine("D " + Trim(Date_Time.ToString("M-d-yyyy")))
        sw.WriteLine("T " + Trim(Date_Time.ToString("HH:mm:ss")))
        sw.WriteLine("S " + Trim(Me.Site))
        sw.WriteLine("B " + Trim(Me.Subsys))
        sw.WriteLine("M " + Trim(Me.ModuleID))

        sw.WriteLine("P " + Me.Temp1.Value.ToString)
        sw.WriteLine("Q " + Me.Temp2.Value.ToString)
        sw.WriteLine("R " + Me.Irrad1.Value.ToString)
        sw.WriteLine("U " + Me.Irrad2.Value.ToString)
        sw.WriteLine("X " + Trim(Me.Misc))

        sw.WriteLine("A " + Irrad1.Pyranometer.Vo.ToString + "   " + Irrad1.Pyranometer.Alpha.ToString + "   " + Irrad1.Pyranometer.Tref.ToString)
        sw.WriteLine("G " + Irrad2.Pyranometer.Vo.ToString + "   " + Irrad2.Pyranometer.Alpha.ToString + "   " + Irrad2.Pyranometer.Tref.ToString)

        sw.WriteLine("H " + Me.Isc.ToString)
        sw.WriteLine("O " + Me.Voc.ToString)
        sw.WriteLine("C " + Me.Ipeak.ToString)
        sw.WriteLine("K " + Me.Vpeak.ToString)
        sw.WriteLine("W " + Me.PeakPower.ToString)
        sw.WriteLine("L " + Me.FillFactor.ToString)

        Dim nlparts As String()
        Dim nlsep() As Char = {ControlChars.Lf}
        ' Splitting on LF and trimming CR and LF from each piece handles both CRLF and LF notes.
        ' At most 100 pieces are produced, and empty notes still produce one bare N line.
        nlparts = Notes.Split(nlsep, 100)
        Dim trimsep() As Char = {ControlChars.Lf, ControlChars.Cr}
        For Each s As String In nlparts
            ' Each new line in notes becomes an N line in the IVA
            sw.WriteLine("N " + s.Trim(trimsep))
        Next

        For Each pt As CurveTracer.IVpair In Points
            ' Amps and volts are separated by spaces, which CleanWhitespace collapses on import.
            sw.WriteLine("I " + pt.Amps.ToString + "   " + pt.Volts.ToString)
        Next
        sw.WriteLine("E")

    End Sub
#End Region

#Region "Utility Methods"
    ''' <summary>
    ''' For example, 12.3456 gives "12.346" and 245.678 gives "245.68". Grouping and decimal symbols
    ''' follow the current culture, and negative values always take the three-decimal format.
    ''' </summary>
    Public Shared Function FormatVolts(volts As Double) As String
        Dim RValue As String
        If (volts >= VOLTS_FORMAT_THRESHOLD) Then
            RValue = String.Format(VOLTS_FORMAT2, volts)
        Else
            RValue = String.Format(VOLTS_FORMAT, volts)
        End If
        Return (RValue)
    End Function

    ''' <summary>
    ''' Applies the same rule as FormatVolts, using the amps threshold and formats.
    ''' </summary>
    Public Shared Function FormatAmps(amps As Double) As String
        Dim RValue As String
        If (amps >= AMPS_FORMAT_THRESHOLD) Then
            RValue = String.Format(AMPS_FORMAT2, amps)
        Else
            RValue = String.Format(AMPS_FORMAT, amps)
        End If
        Return (RValue)
    End Function

    ''' <summary>
    ''' For example, 250.26 gives "250.3" and 1234.4 gives "1,234", with the current culture's
    ''' separators.
    ''' </summary>
    Public Shared Function FormatPower(power As Double) As String
        Dim RValue As String
        If (power >= POWER_FORMAT_THRESHOLD) Then
            RValue = String.Format(POWER_FORMAT2, power)
        Else
            RValue = String.Format(POWER_FORMAT, power)
        End If
        Return (RValue)
    End Function

    ''' <summary>
    ''' Always one decimal place, regardless of size, so 75.04 gives "75.0".
    ''' </summary>
    Public Shared Function FormatFillFactor(fillFactor As Double) As String
        Dim RValue As String
        RValue = String.Format(FILLFACTOR_FORMAT, fillFactor)
        Return (RValue)
    End Function

    ''' <summary>
    ''' A fixed 24-hour pattern, independent of the culture's AM/PM settings.
    ''' </summary>
    Public Shared Function FormatTime(time As DateTime) As String
        Dim RValue As String
        RValue = String.Format(TIME_FORMAT, time)
        Return (RValue)
    End Function

    ''' <summary>
    ''' The / in DATE_FORMAT is replaced by the current culture's date separator when formatting.
    ''' </summary>
    Public Shared Function Formatdate(mydate As DateTime) As String
        Dim RValue As String
        RValue = String.Format(DATE_FORMAT, mydate)
        Return (RValue)
    End Function
#End Region

#Region "XML"
    ''' <summary>
    ''' Writes one Curve element whose child names match the cases in ReadXML. Doubles go through
    ''' XmlConvert, so they are culture-invariant and match ReadElementContentAsDouble on the way
    ''' back. Misc and Notes are wrapped in CDATA so markup characters in them are kept as text.
    ''' </summary>
    Public Sub WriteXML(ByVal writer As XmlWriter)
        writer.WriteStartElement("Curve")
        writer.WriteElementString("Name", Name)
        ' ReadXML has no case for CurveID, so reading leaves the curve's ID unchanged.
        writer.WriteElementString("CurveID", CurveID.ToString)
        writer.WriteStartElement("GUID")
        writer.WriteValue(GUID.ToString)
        writer.WriteEndElement()

        ' Category is stored by name, not number. ReadXML resolves it back to a number in the
        ' reading document.
        writer.WriteElementString("Category", Category.Name)
        writer.WriteElementString("Site", Site)
        writer.WriteElementString("Sub_System", Subsys)
        writer.WriteElementString("ModuleID", ModuleID)
        writer.WriteStartElement("Misc")
        writer.WriteCData(Misc)
        writer.WriteEndElement()
        writer.WriteStartElement("Notes")
        writer.WriteCData(Notes)
        writer.WriteEndElement()
        writer.WriteStartElement("NormData")
        writer.WriteWhitespace(vbCrLf)
        ' NormData is written raw and unescaped, so it must already be well-formed XML. ReadXML
        ' takes it back with ReadInnerXml.
        writer.WriteRaw(NormData())
        writer.WriteWhitespace(vbCrLf)
        writer.WriteEndElement()

        writer.WriteElementString("PeakPower", XmlConvert.ToString(PeakPower))
        writer.WriteElementString("Vpeak", XmlConvert.ToString(Vpeak))
        writer.WriteElementString("Ipeak", XmlConvert.ToString(Ipeak))
        writer.WriteElementString("Voc", XmlConvert.ToString(Voc))
        writer.WriteElementString("Isc", XmlConvert.ToString(Isc))
        writer.WriteElementString("FillFactor", XmlConvert.ToString(FillFactor))
        writer.WriteStartElement("Irrad1")
        Irrad1.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("Irrad2")
        Irrad2.WriteXml(writer)
        writer.WriteEndElement()
        ' Temperatures are written as Temp1 and Temp2. ReadXML also accepts Temperature1 and
        ' Temperature2.
        writer.WriteStartElement("Temp1")
        Temp1.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("Temp2")
        Temp2.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("Date_Time")
        ' WriteValue emits the XML Schema dateTime form, which ReadElementContentAsDateTime
        ' parses.
        writer.WriteValue(Date_Time)
        writer.WriteEndElement()
        ' The enum name is written as text, and ReadXML compares it against the Low and High
        ' names.
        writer.WriteElementString("AmpRange", AmpRange.ToString)
        writer.WriteStartElement("NormSourceGUID")
        writer.WriteValue(NormSourceGUID.ToString)
        writer.WriteEndElement()

        writer.WriteStartElement("Normalized")
        writer.WriteValue(Normalized)
        writer.WriteEndElement()
        writer.WriteStartElement("Points")
        For Each point As CurveTracer.IVpair In Points
            writer.WriteStartElement("Point")
            writer.WriteElementString("Volts", XmlConvert.ToString(point.Volts))
            writer.WriteElementString("Amps", XmlConvert.ToString(point.Amps))
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Expects the reader inside a Curve element and walks nodes until the Curve end tag or end of
    ''' input. Each recognised element is consumed by a ReadElementContent call or a
    ''' ReadStartElement/ReadEndElement pair, which also advances the reader. Anything else is
    ''' stepped over with Read. An exception on a node is swallowed and the loop continues, leaving
    ''' that field at its earlier value.
    ''' </summary>
    Public Sub ReadXML(ByVal reader As XmlReader)
        Dim ampRng As String
        Dim catname As String = ""
        Dim point As CurveTracer.IVpair
        Do Until reader.EOF
            Try
                Dim nodeType As System.Xml.XmlNodeType = reader.NodeType
                ' Only the Curve end tag stops the loop. Other end tags met at this level are
                ' skipped.
                If nodeType = XmlNodeType.EndElement Then
                    ' An end node marks the end of the data curve, so we are done
                    If reader.LocalName = "Curve" Then
                        Exit Do
                    End If
                    reader.Read()
                ElseIf nodeType = XmlNodeType.Element Then

                    Select Case reader.LocalName
                        Case "Name"
                            Name = reader.ReadElementContentAsString()

                        Case "GUID"
                            Try
                                ' A GUID that fails to parse is ignored, leaving the one assigned
                                ' in the constructor.
                                GUID = New Guid(reader.ReadElementContentAsString())
                            Catch ex As Exception
                                ' Duplicate GUID(s) in some imported archived data
                                ' Ignoring, and reading the next curve
                            End Try

                        Case "Site"
                            Site = reader.ReadElementContentAsString()
                        Case "Sub_System"
                            Subsys = reader.ReadElementContentAsString()
                        Case "ModuleID"
                            ModuleID = reader.ReadElementContentAsString()
                        Case "Misc"
                            Misc = reader.ReadElementContentAsString()
                        Case "Notes"
                            Notes = XmlHelper.FixNewlines(reader.ReadElementContentAsString())
                        Case "NormData"
                            NormData = reader.ReadInnerXml()
                        Case "Category"
                            catname = reader.ReadElementContentAsString()

                        Case "PeakPower"
                            PeakPower = reader.ReadElementContentAsDouble()
                        Case "Vpeak"
                            Vpeak = reader.ReadElementContentAsDouble()
                        Case "Ipeak"
                            Ipeak = reader.ReadElementContentAsDouble()
                        Case "Voc"
                            Voc = reader.ReadElementContentAsDouble()
                        Case "Isc"
                            Isc = reader.ReadElementContentAsDouble()
                        Case "FillFactor"
                            FillFactor = reader.ReadElementContentAsDouble()

                        Case "Irrad1"
                            ' ReadStartElement moves the reader onto the first child before the
                            ' sensor's ReadXml runs. ReadEndElement then expects the closing tag.
                            reader.ReadStartElement("Irrad1")
                            Irrad1.ReadXml(reader)
                            reader.ReadEndElement()
                        Case "Irrad2"
                            reader.ReadStartElement("Irrad2")
                            Irrad2.ReadXml(reader)
                            reader.ReadEndElement()
                        Case "Temperature1"
                            reader.ReadStartElement("Temperature1")
                            Temp1.ReadXml(reader)
                            reader.ReadEndElement()
                        Case "Temperature2"
                            reader.ReadStartElement("Temperature2")
                            Temp2.ReadXml(reader)
                            reader.ReadEndElement()
                        Case "Temp1"
                            reader.ReadStartElement("Temp1")
                            Temp1.ReadXml(reader)
                            reader.ReadEndElement()
                        Case "Temp2"
                            reader.ReadStartElement("Temp2")
                            Temp2.ReadXml(reader)
                            reader.ReadEndElement()
                        Case "Date_Time"
                            Date_Time = reader.ReadElementContentAsDateTime()
                        Case "AmpRange"
                            ampRng = reader.ReadElementContentAsString()
                            ' Text matching neither enum name leaves AmpRange at its current
                            ' value.
                            Select Case ampRng
                                Case CurveTracer.AmpRange.Low.ToString
                                    AmpRange = CurveTracer.AmpRange.Low
                                Case CurveTracer.AmpRange.High.ToString
                                    AmpRange = CurveTracer.AmpRange.High
                            End Select

                        Case "NormSourceGUID"
                            NormSourceGUID = New Guid(reader.ReadElementContentAsString())

                        Case "Normalized"
                            Normalized = reader.ReadElementContentAsBoolean()
                        Case "Points"
                            ' Each Point's Volts and Amps are read in either order until the Point
                            ' end tag. The pair is then appended, so points add to any already on
                            ' the curve.
                            reader.ReadStartElement("Points")
                            Do Until reader.EOF
                                If reader.NodeType = Xml.XmlNodeType.Element Then
                                    Select Case reader.LocalName
                                        Case "Point"
                                            reader.ReadStartElement("Point")
                                            Do Until reader.EOF
                                                If reader.NodeType = Xml.XmlNodeType.Element Then
                                                    Select Case reader.LocalName
                                                        Case "Volts"
                                                            point.Volts = reader.ReadElementContentAsDouble()
                                                        Case "Amps"
                                                            point.Amps = reader.ReadElementContentAsDouble()
                                                        Case Else : reader.Read()
                                                    End Select
                                                ElseIf reader.NodeType = Xml.XmlNodeType.EndElement Then
                                                    If reader.LocalName = "Point" Then
                                                        Exit Do
                                                    End If
                                                    reader.Read()
                                                Else
                                                    reader.Read()
                                                End If
                                            Loop
                                            reader.ReadEndElement()
                                            AddPoint(point)
                                        Case Else
                                            reader.Read()
                                    End Select


                                ElseIf reader.NodeType = XmlNodeType.EndElement Then
                                    ' The Points end tag exits this loop, and ReadEndElement below
                                    ' consumes it.
                                    If reader.LocalName = "Points" Then
                                        Exit Do
                                    End If
                                    reader.Read()
                                Else
                                    reader.Read()
                                End If
                            Loop
                            reader.ReadEndElement()
                        Case Else : reader.Read()
                    End Select
                Else
                    reader.Read()
                End If
            Catch ex As Exception
                ' More processing to recover from bad XML input could be done here.
                ' For now, just skip to the next node.
            End Try

        Loop
        ' catname stays empty when no Category element was read. When the lookup yields 1, catname
        ' is added to the document's categories and looked up again to get its new number.
        CategoryNumber = DataDocument.GetCatNum(catname)
        If CategoryNumber = 1 Then
            DataDocument.AddCategory(catname)
            CategoryNumber = DataDocument.GetCatNum(catname)
        End If


    End Sub
#End Region

    ''' <summary>
    ''' Cloner.CloneObject makes the copy. The document field is NonSerialized, so it is assigned
    ''' here directly, without raising PropertyChanged, to point the copy at this curve's document.
    ''' </summary>
    Public Function Clone() As IVCurve
        Dim RValue As IVCurve
        RValue = CType(Cloner.CloneObject(Me), IVCurve)
        RValue.m_DataDocument = DataDocument
        Return (RValue)
    End Function

    ''' <summary>
    ''' The explicit ICloneable implementation delegates to the typed Clone.
    ''' </summary>
    Private Function ICloneableClone() As Object Implements System.ICloneable.Clone
        Return (Clone())
    End Function

    ''' <summary>
    ''' Changing the document raises no Category notification, even though Category reads through
    ''' the document.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property DataDocument() As IvDataDocument
        Get
            Return (m_DataDocument)
        End Get
        Set(ByVal value As IvDataDocument)
            If Not (m_DataDocument Is value) Then
                m_DataDocument = value
                NotifyPropertyChanged("DataDocument")
            End If
        End Set
    End Property

    <NonSerialized()> Private m_DataDocument As IvDataDocument


    Private m_Points As List(Of CurveTracer.IVpair)
    ''' <summary>
    ''' Returns the live list, not a copy. Edits made through it bypass change notification and
    ''' leave PeakPower, Vpeak, Ipeak and FillFactor out of date until CalcPeakPower is called.
    ''' </summary>
    Public ReadOnly Property Points() As List(Of CurveTracer.IVpair)
        Get
            Return m_Points
        End Get
    End Property

    ''' <summary>
    ''' Derived from CategoryNumber through the document's category list. It is Nothing when either
    ''' the document or its category list is missing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property Category() As CategoryEntry
        Get
            If DataDocument Is Nothing Then Return Nothing
            If DataDocument.Categories Is Nothing Then Return Nothing
            Return DataDocument.Categories.FindByNumber(CategoryNumber)
        End Get
    End Property

    Private m_ID As Integer

    Private m_GUID As Guid


    Private m_CategoryNumber As Integer
    Public Property CategoryNumber() As Integer
        Get
            Return m_CategoryNumber
        End Get
        Set(ByVal Value As Integer)
            ' Category is derived from this number, so both names are announced together.
            If m_CategoryNumber <> Value Then
                m_CategoryNumber = Value
                NotifyPropertyChanged("CategoryNumber")
                NotifyPropertyChanged("Category")
            End If
        End Set
    End Property

    Public Property CurveID() As Integer
        Get
            Return m_ID
        End Get
        Set(ByVal Value As Integer)
            If m_ID <> Value Then
                m_ID = Value
                NotifyPropertyChanged("CurveID")
            End If
        End Set
    End Property

    Public Property GUID() As Guid
        Get
            Return m_GUID
        End Get
        Set(ByVal Value As Guid)
            If m_GUID <> Value Then
                m_GUID = Value
                NotifyPropertyChanged("GUID")
            End If
        End Set
    End Property

    Private m_DateTime As DateTime


    Private m_Name As String
    ''' <summary>
    ''' String.Compare treats two Nothing values as equal and Nothing as less than any string, so
    ''' reassigning Nothing raises no event. The comparison is case-sensitive, so a change in case
    ''' alone counts as a change. The other string properties below follow the same pattern.
    ''' </summary>
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Name, Value) <> 0 Then
                m_Name = Value
                NotifyPropertyChanged("Name")
            End If
        End Set
    End Property

    Private m_Site As String
    Public Property Site() As String
        Get
            Return m_Site
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Site, Value) <> 0 Then
                m_Site = Value
                NotifyPropertyChanged("Site")
            End If
        End Set
    End Property

    Private m_SubSys As String
    Public Property Subsys() As String
        Get
            Return m_SubSys
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_SubSys, Value) <> 0 Then
                m_SubSys = Value
                NotifyPropertyChanged("Subsys")
            End If
        End Set
    End Property

    Private m_ModuleID As String
    Public Property ModuleID() As String
        Get
            Return m_ModuleID
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_ModuleID, Value) <> 0 Then
                m_ModuleID = Value
                NotifyPropertyChanged("ModuleID")
            End If
        End Set
    End Property

    Private m_Misc As String
    Public Property Misc() As String
        Get
            Return m_Misc
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Misc, Value) <> 0 Then
                m_Misc = Value
                NotifyPropertyChanged("Misc")
            End If
        End Set
    End Property

    Private m_Notes As String
    Public Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Notes, Value) <> 0 Then
                m_Notes = Value
                NotifyPropertyChanged("Notes")
            End If
        End Set
    End Property

    Private m_NormData As String
    Public Property NormData() As String
        Get
            Return m_NormData
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_NormData, Value) <> 0 Then
                m_NormData = Value
                NotifyPropertyChanged("NormData")
            End If
        End Set
    End Property

    Private m_Power As Double ' in watts
    Public Property PeakPower() As Double
        Get
            Return m_Power
        End Get
        Set(ByVal Value As Double)
            ' Uses exact inequality, so repeatedly assigning NaN raises the event every time,
            ' because NaN never equals itself. The other Double properties behave the same way.
            If m_Power <> Value Then
                m_Power = Value
                NotifyPropertyChanged("PeakPower")
            End If
        End Set
    End Property

    Private m_Vpeak As Double
    Public Property Vpeak() As Double
        Get
            Return m_Vpeak
        End Get
        Set(ByVal Value As Double)
            If m_Vpeak <> Value Then
                m_Vpeak = Value
                NotifyPropertyChanged("Vpeak")
            End If
        End Set
    End Property

    Private m_Ipeak As Double
    Public Property Ipeak() As Double
        Get
            Return m_Ipeak
        End Get
        Set(ByVal Value As Double)
            If m_Ipeak <> Value Then
                m_Ipeak = Value
                NotifyPropertyChanged("Ipeak")
            End If
        End Set
    End Property

    Private m_Voc As Double
    Public Property Voc() As Double
        Get
            Return m_Voc
        End Get
        Set(ByVal Value As Double)
            If m_Voc <> Value Then
                m_Voc = Value
                NotifyPropertyChanged("Voc")
            End If
        End Set
    End Property

    Private m_Isc As Double
    Public Property Isc() As Double
        Get
            Return m_Isc
        End Get
        Set(ByVal Value As Double)
            If m_Isc <> Value Then
                m_Isc = Value
                NotifyPropertyChanged("Isc")
            End If
        End Set
    End Property

    Private m_FillFactor As Double
    Public Property FillFactor() As Double
        Get
            Return m_FillFactor
        End Get
        Set(ByVal Value As Double)
            If m_FillFactor <> Value Then
                m_FillFactor = Value
                NotifyPropertyChanged("FillFactor")
            End If
        End Set
    End Property
    Private m_Temp1 As Temperature

    ''' <summary>
    ''' Compares references, so only assigning a different object raises the event. In-place edits
    ''' to Value or InputSource, as ParseIVA_Line makes, go unreported. Temp2, Irrad1 and Irrad2
    ''' follow the same rule.
    ''' </summary>
    Public Property Temp1() As Temperature
        Get
            Return m_Temp1
        End Get
        Set(ByVal Value As Temperature)
            If Not (m_Temp1 Is Value) Then
                m_Temp1 = Value
                NotifyPropertyChanged("Temp1")
            End If
        End Set
    End Property

    Private m_Temp2 As Temperature

    Public Property Temp2() As Temperature
        Get
            Return m_Temp2
        End Get
        Set(ByVal Value As Temperature)
            If Not (m_Temp2 Is Value) Then
                m_Temp2 = Value
                NotifyPropertyChanged("Temp2")
            End If
        End Set
    End Property
    Public Property Date_Time() As DateTime
        Get
            Return m_DateTime
        End Get
        Set(ByVal Value As DateTime)
            If m_DateTime <> Value Then
                m_DateTime = Value
                NotifyPropertyChanged("Date_Time")
            End If
        End Set
    End Property
    Private m_AmpRange As CurveTracer.AmpRange
    Public Property AmpRange() As CurveTracer.AmpRange
        Get
            Return m_AmpRange
        End Get
        Set(ByVal Value As CurveTracer.AmpRange)
            If m_AmpRange <> Value Then
                m_AmpRange = Value
                NotifyPropertyChanged("AmpRange")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Derived from the live point list, so it is excluded from XML serialization.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property NumPoints() As Integer
        Get
            Return Points.Count
        End Get
    End Property

    ''' <summary>
    ''' Looks up the source curve in the document by NormSourceGUID each time it is read, and
    ''' returns Nothing when there is no document.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property OriginalCurve() As IVCurve
        Get
            If Not (DataDocument Is Nothing) Then
                Return DataDocument.Curves.FindCurve(NormSourceGUID)
            End If
            Return Nothing
        End Get
    End Property


    Private m_NormSourceGUID As Guid
    Public Property NormSourceGUID() As Guid
        Get
            Return m_NormSourceGUID
        End Get
        Set(ByVal Value As Guid)
            If m_NormSourceGUID <> Value Then
                m_NormSourceGUID = Value
                NotifyPropertyChanged("NormSourceGUID")
            End If
        End Set
    End Property

    Private m_Normalized As Boolean
    ''' <summary>
    ''' WriteXML stores this flag and GetFormatedReport uses it to decide whether to show the source
    ''' GUID and NormData.
    ''' </summary>
    Public Property Normalized() As Boolean
        Get
            Return m_Normalized
        End Get
        Set(ByVal Value As Boolean)
            If m_Normalized <> Value Then
                m_Normalized = Value
                NotifyPropertyChanged("Normalized")
            End If
        End Set
    End Property

    Private m_Checked As Boolean
    ''' <summary>
    ''' Checked appears in neither WriteXML nor ExportAsIva, so it is not kept through either save
    ''' path.
    ''' </summary>
    Public Property Checked() As Boolean
        Get
            Return m_Checked
        End Get
        Set(ByVal Value As Boolean)
            If m_Checked <> Value Then
                m_Checked = Value
                NotifyPropertyChanged("Checked")
            End If
        End Set
    End Property
    Private m_Irrad1 As Irradiance

    Public Property Irrad1() As Irradiance
        Get
            Return m_Irrad1
        End Get
        Set(ByVal Value As Irradiance)
            If Not (m_Irrad1 Is Value) Then
                m_Irrad1 = Value
                NotifyPropertyChanged("Irrad1")
            End If
        End Set
    End Property

    Private m_Irrad2 As Irradiance

    Public Property Irrad2() As Irradiance
        Get
            Return m_Irrad2
        End Get
        Set(ByVal Value As Irradiance)
            If Not (m_Irrad2 Is Value) Then
                m_Irrad2 = Value
                NotifyPropertyChanged("Irrad2")
            End If
        End Set
    End Property
End Class
