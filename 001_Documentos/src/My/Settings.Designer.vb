Option Strict On
Option Explicit On


Namespace My

    ''' <summary>
    ''' The passwords that guard the documentation jobs. Under the program they are read from the
    ''' applicationSettings section Documentos.My.MySettings of FS.exe.config; without it, each
    ''' takes its default.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>Password of the bulk marking of the selected cells (DocumentacionAlumnosForm).</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("G5s20i9n")>  _
        Public ReadOnly Property ContrasenaMarcadoSeleccionAlumnos() As String
            Get
                Return CType(Me("ContrasenaMarcadoSeleccionAlumnos"),String)
            End Get
        End Property

        ''' <summary>Password of Modificar of the necessary documentation (DocumentacionNecesariaCursoForm).</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1509CoP")>  _
        Public ReadOnly Property ContrasenaModificacionDocumentacionNecesaria() As String
            Get
                Return CType(Me("ContrasenaModificacionDocumentacionNecesaria"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Documentos.My.MySettings
            Get
                Return Global.Documentos.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
