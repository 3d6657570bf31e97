Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "12.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the settings so reads and writes from several threads are serialized.
        ''' The instance is built once per application domain.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        ''' <summary>
        ''' Callers reach settings through this shared property instead of creating MySettings, so
        ''' every caller uses the same synchronized object.
        ''' </summary>
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                ' The wrapper was built when the field was initialized, so no instance is created
                ' lazily here.
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Application-scoped settings have no setter, so this value is read-only at runtime.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute()> _
        Public ReadOnly Property LicenseKey() As String
            Get
                ' The base indexer finds the value by the string key, which must match the
                ' property name; CType then casts the stored object to String.
                Return CType(Me("LicenseKey"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute()> _
        Public ReadOnly Property ProductName() As String
            Get
                ' Same lookup as LicenseKey, keyed by "ProductName".
                Return CType(Me("ProductName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute()> _
        Public ReadOnly Property ProductVersion() As String
            Get
                ' Same lookup pattern, keyed by "ProductVersion"; the value is returned as stored
                ' text and is not parsed.
                Return CType(Me("ProductVersion"), String)
            End Get
        End Property
    End Class
End Namespace
