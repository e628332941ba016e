Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Typed access to the images and icons in My/Resources.resx. The files themselves sit under
    ''' Resources/ and are read in at build time through ResXFileRef.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        ''' <summary>
        ''' Created on first use. Visual Basic names the embedded resource after the root namespace
        ''' and the file name only, without the My folder, so the base name is SalesPeriod.Resources.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SalesPeriod.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Overrides the current thread's UI culture for lookups through this module.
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

        ''' <summary>
        ''' The close button of the alert pop-up. Each call returns a new Bitmap.
        ''' </summary>
        Friend ReadOnly Property close() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        ''' Tray icon while nobody is signed in.
        ''' </summary>
        Friend ReadOnly Property NotLoggedin_16x16() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("NotLoggedin_16x16", resourceCulture), Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        ''' Tray icon while new alerts are waiting.
        ''' </summary>
        Friend ReadOnly Property RunningALERT_16x16() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("RunningALERT_16x16", resourceCulture), Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        ''' Tray icon while signed in with no new alerts.
        ''' </summary>
        Friend ReadOnly Property RunningNOAlert_16x16() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("RunningNOAlert_16x16", resourceCulture), Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        ''' Background of the alert pop-up; its size becomes the pop-up's size.
        ''' </summary>
        Friend ReadOnly Property Skin1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Skin1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
