Namespace My

    ''' <summary>
    ''' The user-scoped settings that the forms read and write. They are saved when the program shuts
    ''' down and read back at the next start.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ' Mono writes a setting that still holds its default as an empty value, which then fails to
        ' load at the next start, so each loaded value is set once to have it written out.
        Public Overrides Sub Save()
            For Each value As Global.System.Configuration.SettingsPropertyValue In Me.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
            MyBase.Save()
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2.87")> _
        Public Property ruler() As Single
            Get
                Return CType(Me("ruler"), Single)
            End Get
            Set(ByVal value As Single)
                Me("ruler") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Power() As Short
            Get
                Return CType(Me("Power"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Power") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property Size() As Short
            Get
                Return CType(Me("Size"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property f2x() As Integer
            Get
                Return CType(Me("f2x"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("f2x") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property f2y() As Integer
            Get
                Return CType(Me("f2y"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("f2y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property f4x() As Integer
            Get
                Return CType(Me("f4x"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("f4x") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property f4y() As Integer
            Get
                Return CType(Me("f4y"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("f4y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0.4")> _
        Public Property f4op() As Double
            Get
                Return CType(Me("f4op"), Double)
            End Get
            Set(ByVal value As Double)
                Me("f4op") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property c1() As String
            Get
                Return CType(Me("c1"), String)
            End Get
            Set(ByVal value As String)
                Me("c1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property c2() As String
            Get
                Return CType(Me("c2"), String)
            End Get
            Set(ByVal value As String)
                Me("c2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property c3() As String
            Get
                Return CType(Me("c3"), String)
            End Get
            Set(ByVal value As String)
                Me("c3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property c4() As String
            Get
                Return CType(Me("c4"), String)
            End Get
            Set(ByVal value As String)
                Me("c4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property c5() As String
            Get
                Return CType(Me("c5"), String)
            End Get
            Set(ByVal value As String)
                Me("c5") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.PRE.My.MySettings
            Get
                Return Global.PRE.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
