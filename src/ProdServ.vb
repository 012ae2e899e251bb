''' <summary>
''' Shares three public String values across the program; no code here assigns or reads them.
''' </summary>
Module ProdServ
    Public EsServ, CodInst, CodProv As String
End Module
