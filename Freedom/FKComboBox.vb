''' <summary>A ComboBox of a designed function (下拉框), carrying its field attributes in FKShuXing.</summary>
Public Class FKComboBox
    Inherits ComboBox

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property FKShuXing As New FKShuXing
End Class
