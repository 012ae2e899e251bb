Imports System.ServiceModel.Security
Imports System.Data.SqlClient
Imports System.Reflection
Imports TELREVEX.TELREVEX_SERVICE
Imports System.ServiceModel
Partial Module Reportes_Formatos

    ''' <summary>
    ''' Creates every report format in turn; an exception skips all later ones.
    ''' </summary>
    Public Sub CrearReportesTELREVEX()
        CrearReporteCambioPM()
        CrearReporteCambioSM()
        CrearReporteInventarioF()
        CrearReporteCambioPF()
        CrearReporteCambioSF()
    End Sub

End Module
