Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Recursos
Imports BrataFen

Partial Public Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

End Class
