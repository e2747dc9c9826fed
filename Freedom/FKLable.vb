''' <summary>A Label of a designed function (标签), carrying its field attributes in FKShuXing.</summary>
Public Class FKLable
    Inherits Label

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property FKShuXing As New FKShuXing
End Class
