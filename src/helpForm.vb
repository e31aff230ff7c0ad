''' <summary>
''' Help window: tells what the program needs and does.
''' </summary>
Public Class helpForm

End Class
