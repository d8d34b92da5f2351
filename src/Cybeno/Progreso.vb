''' <summary>Shown by inicial while a billing file loads; inicial.Hilo1 moves ProgressBar1.</summary>
Public Class Progreso
End Class
