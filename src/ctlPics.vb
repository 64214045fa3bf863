''' <summary>
''' Empty component class that adds no members to its base.
''' </summary>
Public Class ctlPics
    Inherits System.ComponentModel.Component

End Class
