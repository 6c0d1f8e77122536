''' <summary>
''' Two form contracts: one takes back a selected id, one loads, filters and searches a grid.
''' </summary>
Public Interface ICalledFormSelProdotto
    Sub SelectProdottoFromSearch(ByVal id As Integer)
End Interface

Public Interface IFormElenco
    Sub LoadGriglia()
    Sub LoadCboFiltri()
    Sub FunctionCerca(sender As Object, e As EventArgs)
End Interface
