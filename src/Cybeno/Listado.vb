''' <summary>
''' A title line over a grid: the layout of the listings DetalleLlamadas, detalleconceptos and
''' ResumenGeneral, which inherit it and fill both on Load.
''' </summary>
Public Class Listado
End Class
