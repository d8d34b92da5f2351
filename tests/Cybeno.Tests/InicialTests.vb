Public Class InicialTests
    Implements IDisposable

    Public Sub New()
        Limpiar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Limpiar()
    End Sub

    <Fact>
    Public Sub CargarArchivoLlenaListasYRegistraLaCarga()
        Using d As New Dialogos
            Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000), Linea(123, 130512, 922222222, "02.- Trafico", "Llamadas", 360))
            Assert.Equal("EMPRESA DEMO S.A.", CType(Parte(ini, "Label2"), Label).Text)
            Assert.Equal("76.111.111-1", CType(Parte(ini, "Label5"), Label).Text)
            Assert.True(File.Exists(Path.Combine(Carpeta, "123.dbf")))
            Assert.False(File.Exists(Path.Combine(Carpeta, "base.dbf")))
            Assert.Equal(2, Consultar("select * from 123").Rows.Count)
            Dim fechas As ComboBox = Parte(ini, "ComboBox1")
            Assert.Equal("18/05/12", fechas.Items(0).ToString)
            Assert.Equal("123.dbf", CType(fechas.Items(0), Cybeno.modulo.item).Value)
            Assert.Equal({"4455"}, CType(Parte(ini, "ComboBox2"), ComboBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
        End Using
    End Sub
End Class
