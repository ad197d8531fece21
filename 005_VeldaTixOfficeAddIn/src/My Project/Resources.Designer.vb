Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>The add-in's resources: the ribbon XML for Word and Excel, and the ribbon icons.</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("VeldaTixOfficeAddIn.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property WordRibbon() As String
            Get
                Return ResourceManager.GetString("WordRibbon")
            End Get
        End Property

        Friend ReadOnly Property ExcelRibbon() As String
            Get
                Return ResourceManager.GetString("ExcelRibbon")
            End Get
        End Property

        Friend ReadOnly Property Insert() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Insert"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Preferences() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Preferences"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Sign() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Sign"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Configuration2() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Configuration2"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ProtectDocument() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ProtectDocument"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property VerifyAllSignatures2() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("VerifyAllSignatures2"), Global.System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
