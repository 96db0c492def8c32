Option Strict On
Option Explicit On

Namespace My.Resources

    'Strongly-typed access to the project's resources in My/Resources.resx.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Lønn_kalkulator.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add_2", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property backup() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("backup", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_cal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_cal", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Run_alarm_512() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Run_alarm_512", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property setting_64_symbol() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("setting_64_symbol", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property total1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("total1", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        'The income column of the tax table: monthly gross incomes in NOK, ascending, one a line.
        Friend ReadOnly Property inntekt_f() As String
            Get
                Return ResourceManager.GetString("inntekt_f", Culture)
            End Get
        End Property

        'The tax column of the tax table: on each line the tax for the income on the same line.
        Friend ReadOnly Property skatt_f() As String
            Get
                Return ResourceManager.GetString("skatt_f", Culture)
            End Get
        End Property

        Friend ReadOnly Property Notification_Sound() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Notification_Sound", Culture)
            End Get
        End Property
    End Module
End Namespace
