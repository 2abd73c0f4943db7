Namespace My.Resources

    ''' <summary>
    ''' A strongly-typed resource class, for looking up localized strings, etc.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        ''' <summary>
        ''' Returns the cached ResourceManager instance used by this class.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("IVPC3.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Overrides the current thread's CurrentUICulture property for all
        ''' resource lookups using this strongly typed resource class.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property StopButton() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StopButton", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pyranometer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pyranometer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ViewCurve() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ViewCurve", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ViewPoints() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ViewPoints", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MultiPlot() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MultiPlot", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MultiPlotChecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MultiPlotChecked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OptionsHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OptionsHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
