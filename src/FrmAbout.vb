''' <summary>
''' Declares the about window's form class, which adds no code of its own.
''' </summary>
Public Class FrmAbout

End Class
