' Declares the private fields of the partial DocumentacionPresencialControlDetalleForm class: a
' ThreadConsulta, five edit forms and two CallFormHelper instances. Each is WithEvents, so Handles
' clauses in this class receive an object's events only while its field references that object.
Imports Recursos.Comun.GestionGrid
Imports Recursos
Imports Recursos.Comun.ControlUX

Imports Recursos.FuncionesGlobales
Imports Recursos.Excel

Imports Recursos.Comun
Imports Recursos.Comun.FuncionesGlobales
Imports Recursos.Comun.Compatibilidad
Imports Recursos.Comun.Threads

Imports Comunes.clases
Imports Comunes.Constantes
Imports Comunes.Filtros

Partial Public Class DocumentacionPresencialControlDetalleForm
   Inherits GalvaraFormBusqueda

#Region "Constantes Privadas"
#End Region

#Region "Miembros privados"

   Private WithEvents myThreadConsulta As ThreadConsulta
   ''' <summary>
   ''' Assigning a new instance to one of these form fields moves its Handles wiring to that
   ''' instance.
   ''' </summary>
   Private WithEvents myDocumentacionPresencialAlumnoModiForm As DocumentacionPresencialAlumnoModiForm
   Private WithEvents myDocumentacionPresencialCursoModiForm As DocumentacionPresencialCursoModiForm
   Private WithEvents myDocumentacionPresencialDocenteModiForm As DocumentacionPresencialDocenteModiForm
   Private WithEvents myDocumentacionPresencialEmpresaModiForm As DocumentacionPresencialEmpresaModiForm
   Private WithEvents myDocumentacionFechaSolicitanteModiForm As DocumentacionFechaSolicitanteModiForm
   ''' <summary>
   ''' Separate helper fields let Handles clauses tell apart which call raised an event.
   ''' </summary>
   Private WithEvents myCallFormHelperFrmAsignaAlumnoCurso As CallFormHelper
   Private WithEvents myCallFormHelperFrmAlumnos As CallFormHelper
#End Region

End Class
