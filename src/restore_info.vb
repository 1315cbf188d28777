''' <summary>
''' Declares a public class with no fields, methods or behavior of its own.
''' </summary>
Public Class restore_info


End Class
