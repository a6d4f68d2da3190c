Option Strict On
Option Explicit On

Namespace My.Resources

    ' The images the designers read; those the project does not have are blank placeholders.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("DRANENIX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Scale() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Scale"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Scale1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Scale1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property report2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("report2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pie() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pie"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property runningman() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("runningman"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property runningman2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("runningman2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TA"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAPS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAPS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Planner() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Planner"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
