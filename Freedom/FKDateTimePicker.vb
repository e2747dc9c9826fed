''' <summary>A DateTimePicker of a designed function (日期框), carrying its field attributes in FKShuXing.</summary>
Public Class FKDateTimePicker
    Inherits DateTimePicker

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property FKShuXing As New FKShuXing
End Class
