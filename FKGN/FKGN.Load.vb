Imports FKG

Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

#Region "窗体属性"

    ''' <summary>
    ''' The GongNengShu ID of the function. The main window and 特殊 set it before Show; every
    ''' query of the form filters on it.
    ''' </summary>
    Public WriteOnly Property myGongneng() As Integer
        Set(ByVal value As Integer)
            iGongnengID = value
        End Set
    End Property

    ''' <summary>
    ''' The function's name: the title, and 功能名称 in 库存表/工资表/凭证表 that the grids filter on.
    ''' </summary>
    Public WriteOnly Property myGongNengName() As String
        Set(ByVal value As String)
            sGongnengName = value
        End Set
    End Property

    ''' <summary>GongNengShu.PZSCFS: how voucher numbers are made (0, 1 or 111).</summary>
    Public WriteOnly Property myPZSCFS() As Integer
        Set(ByVal value As Integer)
            iPZSCFS = value
        End Set
    End Property

    ''' <summary>GongNengShu.DJZhangShu: documents per voucher when PZSCFS is 1.</summary>
    Public WriteOnly Property myPZZhangShu() As Integer
        Set(ByVal value As Integer)
            iPZZhangShu = value
        End Set
    End Property

#End Region

#Region "窗体加载"

    '生成窗体，按功能的设置布置控件，填充单证列表，开始一张新单证
    Private Sub FKGN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = sGongnengName & " - 录入修改 " & myselfG.NianFen & " 年" & myselfG.YueFen & " 月的单据"
        Icon = myselfG.FKIcon()
        zbmc.Text = sZBMC

        SetGJLocation()

        '先把功能的控件属性读进控件，再按属性布置控件
        FillControlsFKXS()
        Dim obj As Control
        For Each obj In gbSelect.Controls
            FillControlsText(obj)
        Next
        FillBHList()
        FillCangKu()
        iniSetupData()

        DispSize(True)
        FillDG("-1")
        DispSize(False)

        新增单证_Click(sender, e)

        setYETS()
        ShowTSBCMD()
    End Sub

    ''' <summary>
    ''' The main window opens one function at a time (myselfG.isOpendedGN); closing it lets the
    ''' next one open. A sub-function opened by 特殊 belongs to its function window and leaves the
    ''' flag alone.
    ''' </summary>
    Private Sub FKGN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not TypeOf Owner Is FKGN Then myselfG.isOpendedGN = False
    End Sub

#End Region

#Region "供其他录入窗体使用的公式函数"

    ''' <summary>
    ''' A form that only evaluates formulas over the fields of another entry form. LANNEREN's
    ''' 机工工资 form names its fields in gbSelect as this form does, and evaluates V_FKGSHS,
    ''' V_PRICE and V_YETS through the shared functions below.
    ''' </summary>
    Private Sub New(ByVal gbFields As GroupBox)
        gbSelect = gbFields
    End Sub

    ''' <summary>V_FKGSHS(…) evaluated over the fields in gbFields.</summary>
    Public Shared Function FKHanShu(ByVal gbFields As GroupBox, ByVal sGongShi As String) As Object
        Using f As New FKGN(gbFields)
            Return f.FKHanShu(sGongShi)
        End Using
    End Function

    ''' <summary>V_PRICE(…) evaluated over the fields in gbFields.</summary>
    Public Shared Function getPrice(ByVal gbFields As GroupBox, ByVal sR As String) As Object
        Using f As New FKGN(gbFields)
            Return f.getPrice(sR)
        End Using
    End Function

    ''' <summary>V_YETS(…) evaluated over the fields in gbFields.</summary>
    Public Shared Function V_YETS(ByVal gbFields As GroupBox, ByVal sCanShu As String) As Object
        Using f As New FKGN(gbFields)
            Return f.V_YETS(sCanShu)
        End Using
    End Function

#End Region

End Class
