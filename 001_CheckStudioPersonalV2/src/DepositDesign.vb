''' <summary>
''' Serializable design object that adds no members to DesignObject.
''' </summary>
<Serializable()> _
Public Class DepositDesign
    Inherits DesignObject

End Class
