Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Branding
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MelveNix.Branding", GetType(Branding).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property ADMIN_APPNAME() As String
            Get
                Return ResourceManager.GetString("ADMIN_APPNAME", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ADMIN_APPNAME_LARGE() As String
            Get
                Return ResourceManager.GetString("ADMIN_APPNAME_LARGE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BCLIENT_APPNAME() As String
            Get
                Return ResourceManager.GetString("BCLIENT_APPNAME", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BCLIENT_APPNAME_LARGE() As String
            Get
                Return ResourceManager.GetString("BCLIENT_APPNAME_LARGE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LOGIN_BCLIENT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LOGIN_BCLIENT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LOGIN_EMPRESA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LOGIN_EMPRESA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PLATAFORMA_REPORTS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLATAFORMA_REPORTS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PLATAFORMA_RIBBON() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLATAFORMA_RIBBON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property stop_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stop_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property stop_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stop_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SYSNAME() As String
            Get
                Return ResourceManager.GetString("SYSNAME", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
