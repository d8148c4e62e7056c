''' <summary>
''' Empty starter form; the designer sets only Font scaling and its title.
''' </summary>
Public Class Form1

End Class
