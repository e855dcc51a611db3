''' <summary>
''' Shown while the licence is checked.
''' </summary>
Public Class SplScrPravis

End Class
