Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GNS.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property str18() As String
            Get
                Return ResourceManager.GetString("str18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str208() As String
            Get
                Return ResourceManager.GetString("str208", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str260() As String
            Get
                Return ResourceManager.GetString("str260", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str261() As String
            Get
                Return ResourceManager.GetString("str261", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str262() As String
            Get
                Return ResourceManager.GetString("str262", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str263() As String
            Get
                Return ResourceManager.GetString("str263", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str264() As String
            Get
                Return ResourceManager.GetString("str264", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str265() As String
            Get
                Return ResourceManager.GetString("str265", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str266() As String
            Get
                Return ResourceManager.GetString("str266", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str267() As String
            Get
                Return ResourceManager.GetString("str267", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str268() As String
            Get
                Return ResourceManager.GetString("str268", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str269() As String
            Get
                Return ResourceManager.GetString("str269", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str270() As String
            Get
                Return ResourceManager.GetString("str270", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str271() As String
            Get
                Return ResourceManager.GetString("str271", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str272() As String
            Get
                Return ResourceManager.GetString("str272", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str273() As String
            Get
                Return ResourceManager.GetString("str273", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str274() As String
            Get
                Return ResourceManager.GetString("str274", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str275() As String
            Get
                Return ResourceManager.GetString("str275", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str276() As String
            Get
                Return ResourceManager.GetString("str276", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str277() As String
            Get
                Return ResourceManager.GetString("str277", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str278() As String
            Get
                Return ResourceManager.GetString("str278", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str279() As String
            Get
                Return ResourceManager.GetString("str279", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str280() As String
            Get
                Return ResourceManager.GetString("str280", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str281() As String
            Get
                Return ResourceManager.GetString("str281", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str282() As String
            Get
                Return ResourceManager.GetString("str282", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str283() As String
            Get
                Return ResourceManager.GetString("str283", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str284() As String
            Get
                Return ResourceManager.GetString("str284", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str285() As String
            Get
                Return ResourceManager.GetString("str285", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str286() As String
            Get
                Return ResourceManager.GetString("str286", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str287() As String
            Get
                Return ResourceManager.GetString("str287", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str288() As String
            Get
                Return ResourceManager.GetString("str288", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str289() As String
            Get
                Return ResourceManager.GetString("str289", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str290() As String
            Get
                Return ResourceManager.GetString("str290", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str291() As String
            Get
                Return ResourceManager.GetString("str291", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str5() As String
            Get
                Return ResourceManager.GetString("str5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str6() As String
            Get
                Return ResourceManager.GetString("str6", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
