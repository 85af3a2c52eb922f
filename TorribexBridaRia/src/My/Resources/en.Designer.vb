Option Strict On
Option Explicit On

Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class en
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Torribex.BridaRia.en", GetType(en).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property about() As String
            Get
                Return ResourceManager.GetString("about", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Author() As String
            Get
                Return ResourceManager.GetString("Author", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BadFile() As String
            Get
                Return ResourceManager.GetString("BadFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CNU() As String
            Get
                Return ResourceManager.GetString("CNU", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property compressing() As String
            Get
                Return ResourceManager.GetString("compressing", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CritEx() As String
            Get
                Return ResourceManager.GetString("CritEx", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CritExS() As String
            Get
                Return ResourceManager.GetString("CritExS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Data() As String
            Get
                Return ResourceManager.GetString("Data", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataIsTooBig() As String
            Get
                Return ResourceManager.GetString("DataIsTooBig", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DataIsTooSmall() As String
            Get
                Return ResourceManager.GetString("DataIsTooSmall", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Description() As String
            Get
                Return ResourceManager.GetString("Description", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DownloadComplete() As String
            Get
                Return ResourceManager.GetString("DownloadComplete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FileChanged() As String
            Get
                Return ResourceManager.GetString("FileChanged", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FileTooBig() As String
            Get
                Return ResourceManager.GetString("FileTooBig", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FNF() As String
            Get
                Return ResourceManager.GetString("FNF", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FormatUnsupported() As String
            Get
                Return ResourceManager.GetString("FormatUnsupported", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Image() As String
            Get
                Return ResourceManager.GetString("Image", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Information() As String
            Get
                Return ResourceManager.GetString("Information", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Invalid() As String
            Get
                Return ResourceManager.GetString("Invalid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property L0() As String
            Get
                Return ResourceManager.GetString("L0", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Loading() As String
            Get
                Return ResourceManager.GetString("Loading", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LoadSuccessful() As String
            Get
                Return ResourceManager.GetString("LoadSuccessful", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Name() As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoFileLoaded() As String
            Get
                Return ResourceManager.GetString("NoFileLoaded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PatchUse() As String
            Get
                Return ResourceManager.GetString("PatchUse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S0() As String
            Get
                Return ResourceManager.GetString("S0", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S1() As String
            Get
                Return ResourceManager.GetString("S1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S2() As String
            Get
                Return ResourceManager.GetString("S2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S3() As String
            Get
                Return ResourceManager.GetString("S3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Sandbo() As String
            Get
                Return ResourceManager.GetString("Sandbo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SFIndex() As String
            Get
                Return ResourceManager.GetString("SFIndex", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SFVertex() As String
            Get
                Return ResourceManager.GetString("SFVertex", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SureCancel() As String
            Get
                Return ResourceManager.GetString("SureCancel", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property transfering() As String
            Get
                Return ResourceManager.GetString("transfering", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property usbGeckoDLLNo() As String
            Get
                Return ResourceManager.GetString("usbGeckoDLLNo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property usbGeckoDLLYes() As String
            Get
                Return ResourceManager.GetString("usbGeckoDLLYes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ZoomDetected() As String
            Get
                Return ResourceManager.GetString("ZoomDetected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ZoomLevel() As String
            Get
                Return ResourceManager.GetString("ZoomLevel", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
