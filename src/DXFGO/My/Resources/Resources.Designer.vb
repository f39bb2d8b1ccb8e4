Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("DXFGO.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _1_HEADERnTEXT() As String
            Get
                Return ResourceManager.GetString("_1_HEADERnTEXT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _1_01_HEADERnTEXT() As String
            Get
                Return ResourceManager.GetString("_1_01_HEADERnTEXT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _1_1_HEADERnTEXT() As String
            Get
                Return ResourceManager.GetString("_1_1_HEADERnTEXT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _1_2_HEADERnTEXT() As String
            Get
                Return ResourceManager.GetString("_1_2_HEADERnTEXT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _1_2_1_HEADERnTEXT() As String
            Get
                Return ResourceManager.GetString("_1_2_1_HEADERnTEXT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _1_3_HEADERnTEXT() As String
            Get
                Return ResourceManager.GetString("_1_3_HEADERnTEXT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _3_BLOCKS() As String
            Get
                Return ResourceManager.GetString("_3_BLOCKS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _4__ENTITIES() As String
            Get
                Return ResourceManager.GetString("_4__ENTITIES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _5_CloseDXF() As String
            Get
                Return ResourceManager.GetString("_5_CloseDXF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DIMENSION_CLOSE() As String
            Get
                Return ResourceManager.GetString("DIMENSION_CLOSE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HATCHCMID() As String
            Get
                Return ResourceManager.GetString("HATCHCMID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HATCHSQEND() As String
            Get
                Return ResourceManager.GetString("HATCHSQEND", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HATCHSQINI() As String
            Get
                Return ResourceManager.GetString("HATCHSQINI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HATCHSQMID() As String
            Get
                Return ResourceManager.GetString("HATCHSQMID", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
