' Holds the per-form settings of the notifications module as a designer component: an on/off
' switch, a record type id and the names of four grid fields (record id, description, IdIdentidad
' and IdSociedad). Each property is a plain get/set over a private field. Designer attributes
' group the properties under one category in the Properties window. Nothing here reads a grid or
' acts on the values, so the order in which they are set does not matter. The component is nested
' inside Notificaciones and kept out of the toolbox by ToolboxItem(False).
Imports System.ComponentModel

Namespace Comun
    ''' <summary>
    ''' Outer class that only serves as a container for the nested settings component.
    ''' </summary>
    Public Class Notificaciones

        ''' <summary>
        '''Objeto que engloba la información del módulo de notificaciones
        ''' </summary>
        <ToolboxItem(False)> _
        Public Class InformacionNotificaciones
            Inherits System.ComponentModel.Component

#Region " Campos del módulo de notificaciones "

            ''' <summary>
            ''' Backing fields with no validation: each property below reads and writes one of them
            ''' directly, so Nothing, empty names or negative ids are stored exactly as given.
            ''' </summary>
            Private bModuloNotificacionesActivo As Boolean
            Private iIdTipo As Integer
            Private sCampoIdRegistro As String
            Private sCampoDescripcionRegistro As String
            Private sCampoIdIdentidadRegistro As String
            Private sCampoIdSociedad As String

#End Region

            ''' <summary>
            ''' DefaultValue only tells the designer and serializer which value counts as the
            ''' default; it does not initialize the field, which starts at its type's default.
            ''' </summary>
            <Category("Varios (módulo de notificaciones)"), Browsable(True), DefaultValue(False), Description("Obtiene o establece si en este formulario está activo el módulo de notificaciones.")> _
            Public Property ModuloNotificacionesActivo() As Boolean
                Get
                    Return bModuloNotificacionesActivo
                End Get
                Set(ByVal Value As Boolean)
                    bModuloNotificacionesActivo = Value
                End Set
            End Property

            <Category("Varios (módulo de notificaciones)"), Browsable(True), DefaultValue(0), Description("Obtiene o establece el IdTipo de registro.")> _
            Public Property IdTipo() As Integer
                Get
                    Return iIdTipo
                End Get
                Set(ByVal Value As Integer)
                    iIdTipo = Value
                End Set
            End Property

            <Category("Varios (módulo de notificaciones)"), Browsable(True), DefaultValue(""), Description("Obtiene o establece el IdSociedad de registro.")> _
            Public Property CampoIdSociedad() As String
                Get
                    Return sCampoIdSociedad
                End Get
                Set(ByVal Value As String)
                    sCampoIdSociedad = Value
                End Set
            End Property

            ''' <summary>
            ''' Stores the name of a grid field, not a value; the record id itself is looked up
            ''' elsewhere by this name.
            ''' </summary>
            <Category("Varios (módulo de notificaciones)"), Browsable(True), DefaultValue(""), Description("Obtiene o establece el campo del grid que contiene el campo id.")> _
            Public Property CampoIdRegistro() As String
                Get
                    Return sCampoIdRegistro
                End Get
                Set(ByVal Value As String)
                    sCampoIdRegistro = Value
                End Set
            End Property

            <Category("Varios (módulo de notificaciones)"), Browsable(True), DefaultValue(""), Description("Obtiene o establece el campo del grid que contiene el campo descripción.")> _
            Public Property CampoDescripcionRegistro() As String
                Get
                    Return sCampoDescripcionRegistro
                End Get
                Set(ByVal Value As String)
                    sCampoDescripcionRegistro = Value
                End Set
            End Property

            ''' <summary>
            ''' The public name CampoIdIdentidad maps to the backing field
            ''' sCampoIdIdentidadRegistro, so search for both when renaming.
            ''' </summary>
            <Category("Varios (módulo de notificaciones)"), Browsable(True), DefaultValue(""), Description("Obtiene o establece el campo del grid que contiene el campo IdIdentidad asociado al registro.")> _
            Public Property CampoIdIdentidad() As String
                Get
                    Return sCampoIdIdentidadRegistro
                End Get
                Set(ByVal Value As String)
                    sCampoIdIdentidadRegistro = Value
                End Set
            End Property

        End Class

    End Class

End Namespace
