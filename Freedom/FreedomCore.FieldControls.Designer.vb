Partial Public Class FreedomCore
    Inherits System.Windows.Forms.Form

    Friend WithEvents ShuLiang As Freedom.FKTextBox
    Friend WithEvents lblShuLiang As Freedom.FKLable
    Friend WithEvents BianHao As Freedom.FKTextBox
    Friend WithEvents lblBianHao As Freedom.FKLable
    Friend WithEvents txtSXY As Freedom.FKTextBox
    Friend WithEvents txtSXX As Freedom.FKTextBox
    Friend WithEvents txtSXzhi As Freedom.FKTextBox
    Friend WithEvents Label6 As Freedom.FKLable
    Friend WithEvents Label5 As Freedom.FKLable
    Friend WithEvents Label4 As Freedom.FKLable
    Friend WithEvents Label3 As Freedom.FKLable
    Friend WithEvents cbSXqiyong As Freedom.FKComboBox
    Friend WithEvents gbSX As System.Windows.Forms.GroupBox
    Friend WithEvents lblJingShouRem As Freedom.FKLable
    Friend WithEvents lblBeiyong1 As Freedom.FKLable
    Friend WithEvents Beiyong1 As Freedom.FKTextBox
    Friend WithEvents lblZhaiYao As Freedom.FKLable
    Friend WithEvents Zhaiyao As Freedom.FKTextBox
    Friend WithEvents lblJinE As Freedom.FKLable
    Friend WithEvents JinE As Freedom.FKTextBox
    Friend WithEvents lblDate As Freedom.FKLable
    Friend WithEvents lblDanJia As Freedom.FKLable
    Friend WithEvents DanJia As Freedom.FKTextBox
    Friend WithEvents lblName As Freedom.FKLable
    Friend WithEvents JingShouRen As Freedom.FKComboBox
    Friend WithEvents lblZhukemu1 As Freedom.FKLable
    Friend WithEvents lblMXkemu1 As Freedom.FKLable
    Friend WithEvents lblZhuKemu2 As Freedom.FKLable
    Friend WithEvents lblMXkemu2 As Freedom.FKLable
    Friend WithEvents CangKu As Freedom.FKComboBox
    Friend WithEvents lblCangku As Freedom.FKLable
    Friend WithEvents DanWei As Freedom.FKLable
    Friend WithEvents DaiFangKeMu As Freedom.FKTextBox
    Friend WithEvents DaiFangZhuKeMu As Freedom.FKTextBox
    Friend WithEvents JieFangZhuKemu As Freedom.FKTextBox
    Public WithEvents JieFangKeMu As Freedom.FKTextBox
    Friend WithEvents txtSXTabindex As Freedom.FKTextBox
    Friend WithEvents Label22 As Freedom.FKLable
    Friend WithEvents Label21 As Freedom.FKLable
    Friend WithEvents Label20 As Freedom.FKLable
    Friend WithEvents cbSXgeshi As Freedom.FKComboBox
End Class
