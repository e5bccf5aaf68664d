Namespace My

    Class MySettings
        Inherits ApplicationSettingsBase

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property OpenAdWhileScroll As Boolean
            Get
                Return Me("OpenAdWhileScroll")
            End Get
            Set
                Me("OpenAdWhileScroll") = Value
            End Set
        End Property
        <UserScopedSetting, DefaultSettingValue("https://graph.facebook.com/")>
        Public Property GraphUrl As String
            Get
                Return Me("GraphUrl")
            End Get
            Set
                Me("GraphUrl") = Value
            End Set
        End Property
        <UserScopedSetting, DefaultSettingValue("")>
        Public Property PageId As String
            Get
                Return Me("PageId")
            End Get
            Set
                Me("PageId") = Value
            End Set
        End Property
        <UserScopedSetting, DefaultSettingValue("")>
        Public Property AccessToken As String
            Get
                Return Me("AccessToken")
            End Get
            Set
                Me("AccessToken") = Value
            End Set
        End Property
        <UserScopedSetting, DefaultSettingValue("https://www.example.com/")>
        Public Property SiteUrl As String
            Get
                Return Me("SiteUrl")
            End Get
            Set
                Me("SiteUrl") = Value
            End Set
        End Property
    End Class

    Module MySettingsProperty
        ReadOnly Property Settings As New MySettings
    End Module

End Namespace
