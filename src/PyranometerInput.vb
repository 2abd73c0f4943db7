' Ties one input channel to the pyranometer measuring on it and turns a signal voltage plus a list
' of temperature readings into an Irradiance. The pyranometer reference is never left Nothing:
' both constructors and the setter substitute a fresh Pyranometer with IsNone set, which reports
' -999. The pyranometer's temperature source picks which reading is used, and a missing one is
' passed on as -999 so the calibration skips its temperature correction.
Imports System.ComponentModel

<Serializable()> _
Public Class PyranometerInput
    Implements ComponentModel.INotifyPropertyChanged

    <NonSerialized()> _
    Private m_PropertyChangedHandler As PropertyChangedEventHandler

    ''' <summary>
    ''' Besides naming a source, the value minus one is the index into the temperature list given to
    ''' GetIrradiance: TEMP1 is 0, TEMP2 is 1, and NONE gives -1, meaning no temperature.
    ''' </summary>
    Public Enum TEMP_SOURCE
        NONE = 0
        TEMP1 = 1
        TEMP2 = 2
    End Enum

    Private m_Pyranometer As Pyranometer

    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = DirectCast([Delegate].Combine(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = DirectCast([Delegate].Remove(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    Public Property Pyranometer() As Pyranometer
        Get
            Return m_Pyranometer
        End Get
        Set(ByVal value As Pyranometer)
            ' Compared by reference, so assigning the same instance raises nothing, while
            ' assigning Nothing again builds a new placeholder and notifies each time.
            If value Is m_Pyranometer Then Exit Property

            ' If an instance of pyranometer is available, set to that.
            ' Otherwise, create a default pyranometer and set isNone.
            If value IsNot Nothing Then
                m_Pyranometer = value
            Else
                m_Pyranometer = New Pyranometer
                m_Pyranometer.IsNone = True
            End If

            NotifyPropertyChanged("Pyranometer")
        End Set
    End Property

    Public Sub New()
        m_Pyranometer = New Pyranometer
        m_Pyranometer.IsNone = True
    End Sub

    Public Sub New(ByVal pyra As Pyranometer)
        If pyra IsNot Nothing Then
            m_Pyranometer = pyra
        Else
            m_Pyranometer = New Pyranometer
            m_Pyranometer.IsNone = True
        End If
    End Sub

    Public Function GetIrradiance(ByVal signalVoltage As Double, ByVal temperatureSources As List(Of Temperature)) As Irradiance
        ' The Irradiance gets a copy from Pyranometer.Clone rather than this input's live
        ' instance.
        Dim irrad As New Irradiance(Me.Pyranometer.Clone)
        irrad.Vmeas = signalVoltage
        If Me.Pyranometer Is Nothing Or Me.Pyranometer.IsNone Then
            ' No pyranometer
            irrad.Value = -999.0
            irrad.Tmeas = -999.0
            irrad.Vmeas = signalVoltage
        Else
            ' Get the temperature
            Dim tempIndex As Integer = CType(Me.Pyranometer.TemperatureSource, Integer) - 1
            If temperatureSources IsNot Nothing Then
                If tempIndex >= 0 And tempIndex < temperatureSources.Count Then
                    irrad.Tmeas = CType(temperatureSources(tempIndex).Value, Double)
                Else
                    irrad.Tmeas = -999.0
                End If
            Else
                irrad.Tmeas = -999.0
            End If
            ' Set the irradiance value.
            irrad.Value = Me.Pyranometer.GetIrradiance(signalVoltage, irrad.Tmeas)
        End If
        Return irrad
    End Function

    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

End Class
