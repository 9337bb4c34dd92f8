' Declares the search form's fields: a query thread and three edit forms, each held WithEvents so
' this class can handle their events.
Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Atributos"

    ''' <summary>
    ''' With WithEvents, Handles-bound handlers follow whichever instance is assigned here.
    ''' </summary>
    Private WithEvents myThreadConsulta As Recursos.Comun.Threads.ThreadConsulta

    Private WithEvents myDocumentacionPresencialAlumnoModiForm As DocumentacionPresencialAlumnoModiForm

    Private WithEvents myDocumentacionPresencialCursoModiForm As DocumentacionPresencialCursoModiForm

    Private WithEvents myDocumentacionPresencialDocenteModiForm As DocumentacionPresencialDocenteModiForm

#End Region

End Class
