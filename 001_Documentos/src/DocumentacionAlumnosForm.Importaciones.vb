Imports FuncionesGeneralesFG.Comun.Enumerados
Imports Recursos.Comun.Compatibilidad
Imports Recursos.Comun.CustomExceptions
Imports DAOs = FacadeAccesoDatosFG.Negocio
Imports DTOs = FuncionesGeneralesFG.Negocio

Partial Public Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

End Class
