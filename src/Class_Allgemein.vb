''' <summary>
''' Klasse mit allgemeinen Funktionen (Allgemein.cl_al); the program calls none of its members yet.
''' </summary>
Public Class Class_Allgemein

End Class
