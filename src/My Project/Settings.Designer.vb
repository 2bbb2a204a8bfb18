Namespace My

    'The program's settings, kept per user from one run to the next (Settings.settings).
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        'Under Mono a collection changed in place while it still holds its default is saved empty;
        'setting it anew before each save keeps the standards that fHeader adds.
        Private Sub keepCollection(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            Me("comboBoxCollection") = Me("comboBoxCollection")
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property keepText() As String
            Get
                Return CType(Me("keepText"), String)
            End Get
            Set(ByVal value As String)
                Me("keepText") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property keepTitle() As String
            Get
                Return CType(Me("keepTitle"), String)
            End Get
            Set(ByVal value As String)
                Me("keepTitle") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Unchecked")> _
        Public Property keepDandP() As Global.System.Windows.Forms.CheckState
            Get
                Return CType(Me("keepDandP"), Global.System.Windows.Forms.CheckState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.CheckState)
                Me("keepDandP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Unchecked")> _
        Public Property keepAlignment() As Global.System.Windows.Forms.CheckState
            Get
                Return CType(Me("keepAlignment"), Global.System.Windows.Forms.CheckState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.CheckState)
                Me("keepAlignment") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Unchecked")> _
        Public Property keepHints() As Global.System.Windows.Forms.CheckState
            Get
                Return CType(Me("keepHints"), Global.System.Windows.Forms.CheckState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.CheckState)
                Me("keepHints") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Unchecked")> _
        Public Property keepParenthesis() As Global.System.Windows.Forms.CheckState
            Get
                Return CType(Me("keepParenthesis"), Global.System.Windows.Forms.CheckState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.CheckState)
                Me("keepParenthesis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Unchecked")> _
        Public Property keepRandomVar() As Global.System.Windows.Forms.CheckState
            Get
                Return CType(Me("keepRandomVar"), Global.System.Windows.Forms.CheckState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.CheckState)
                Me("keepRandomVar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property keepCoeffValue() As Decimal
            Get
                Return CType(Me("keepCoeffValue"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("keepCoeffValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property keepConstValue() As Decimal
            Get
                Return CType(Me("keepConstValue"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("keepConstValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property keepAnswerValue() As Decimal
            Get
                Return CType(Me("keepAnswerValue"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("keepAnswerValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" />")> _
        Public Property comboBoxCollection() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("comboBoxCollection"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set(ByVal value As Global.System.Collections.Specialized.StringCollection)
                Me("comboBoxCollection") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.LinearEquations.My.MySettings
            Get
                Return Global.LinearEquations.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
