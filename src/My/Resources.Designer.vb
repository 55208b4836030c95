Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's embedded resources (My/Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("IDTrackerIII.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Alert() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Alert")
            End Get
        End Property

        Friend ReadOnly Property IDTrackerIIIHelp() As Byte()
            Get
                Return CType(ResourceManager.GetObject("IDTrackerIIIHelp"), Byte())
            End Get
        End Property

        Friend ReadOnly Property Priority() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Priority")
            End Get
        End Property

        Friend ReadOnly Property QuickRefGRE() As String
            Get
                Return ResourceManager.GetString("QuickRefGRE")
            End Get
        End Property

        Friend ReadOnly Property QuickRefUniden() As String
            Get
                Return ResourceManager.GetString("QuickRefUniden")
            End Get
        End Property

        Friend ReadOnly Property SQLCodes1() As String
            Get
                Return ResourceManager.GetString("SQLCodes1")
            End Get
        End Property

        Friend ReadOnly Property SQLCodes2() As String
            Get
                Return ResourceManager.GetString("SQLCodes2")
            End Get
        End Property
    End Module
End Namespace
