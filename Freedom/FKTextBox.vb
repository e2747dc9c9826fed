''' <summary>A TextBox of a designed function (文本框), carrying its field attributes in FKShuXing.</summary>
Public Class FKTextBox
    Inherits TextBox

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property FKShuXing As New FKShuXing
End Class
