''' <summary>
''' Holds the shared flag that makes Form3 open its image at 70% scale.
''' </summary>
Module Module1
    Public flg As Boolean = False
End Module
