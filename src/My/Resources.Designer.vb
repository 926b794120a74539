Option Strict On
Option Explicit On


Namespace My.Resources

    ''' <summary>
    ''' The images of the ribbon and the dialogs, from My/Resources.resx.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SaveMail.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property mail_floppy_disk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mail_floppy_disk"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property control_panel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("control_panel"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property symbol_at() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("symbol_at"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property information2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("information2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property symbol_at_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("symbol_at_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_add_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder_add_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openfolderHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openfolderHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("help_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZalraRen_Logo300() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZalraRen_Logo300"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
