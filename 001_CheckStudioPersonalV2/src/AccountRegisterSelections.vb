''' <summary>
''' Declares an empty public class with no fields, members or behavior of its own.
''' </summary>
Public Class AccountRegisterSelections

End Class
