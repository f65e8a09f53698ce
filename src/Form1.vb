' Declares the fields of a designer-generated form: many data columns, two buttons, a data table,
' some tunable constants and the running state the form's logic works from. The constructor builds
' the controls through InitializeComponent, and Dispose releases the components container before
' handing off to the base form. The state fields are set up once by their initializers, before the
' constructor body runs, so each starts from a known value. That value is zero, minus one, empty,
' Nothing or True, depending on the field.
Imports System.Threading
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds designer components so they can be released together. It is disposed only when Dispose
    ''' is called with disposing True and the container has been created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets event handlers attach to these columns through Handles clauses. Their
    ''' numbers follow the declarations as they stand and have no gaps beyond 46.
    ''' </summary>
    Friend WithEvents DataColumn47 As System.Data.DataColumn
    Friend WithEvents DataColumn48 As System.Data.DataColumn
    Friend WithEvents DataColumn50 As System.Data.DataColumn
    Friend WithEvents DataColumn51 As System.Data.DataColumn
    Friend WithEvents DataColumn52 As System.Data.DataColumn
    Friend WithEvents DataColumn53 As System.Data.DataColumn
    Friend WithEvents DataColumn54 As System.Data.DataColumn
    Friend WithEvents DataColumn55 As System.Data.DataColumn
    Friend WithEvents DataColumn56 As System.Data.DataColumn
    Friend WithEvents DataColumn57 As System.Data.DataColumn
    Friend WithEvents DataColumn58 As System.Data.DataColumn
    Friend WithEvents DataColumn59 As System.Data.DataColumn
    Friend WithEvents DataColumn60 As System.Data.DataColumn
    Friend WithEvents DataColumn61 As System.Data.DataColumn
    Friend WithEvents DataColumn62 As System.Data.DataColumn
    Friend WithEvents DataColumn63 As System.Data.DataColumn
    Friend WithEvents DataColumn64 As System.Data.DataColumn
    Friend WithEvents DataColumn65 As System.Data.DataColumn
    Friend WithEvents DataColumn49 As System.Data.DataColumn
    Friend WithEvents DataColumn66 As System.Data.DataColumn
    Friend WithEvents DataColumn67 As System.Data.DataColumn
    Friend WithEvents DataColumn68 As System.Data.DataColumn
    Friend WithEvents DataColumn69 As System.Data.DataColumn
    Friend WithEvents DataColumn70 As System.Data.DataColumn
    Friend WithEvents DataColumn71 As System.Data.DataColumn
    Friend WithEvents DataColumn72 As System.Data.DataColumn
    Friend WithEvents DataColumn73 As System.Data.DataColumn
    Friend WithEvents DataColumn74 As System.Data.DataColumn
    Friend WithEvents DataColumn75 As System.Data.DataColumn
    Friend WithEvents DataColumn76 As System.Data.DataColumn
    Friend WithEvents DataColumn77 As System.Data.DataColumn
    Friend WithEvents DataColumn78 As System.Data.DataColumn
    Friend WithEvents DataColumn79 As System.Data.DataColumn
    Friend WithEvents DataColumn80 As System.Data.DataColumn
    Friend WithEvents DataColumn81 As System.Data.DataColumn
    Friend WithEvents DataColumn82 As System.Data.DataColumn
    Friend WithEvents DataColumn83 As System.Data.DataColumn
    Friend WithEvents DataColumn84 As System.Data.DataColumn
    Friend WithEvents DataColumn85 As System.Data.DataColumn
    Friend WithEvents DataColumn86 As System.Data.DataColumn
    Friend WithEvents DataColumn87 As System.Data.DataColumn
    Friend WithEvents DataColumn88 As System.Data.DataColumn
    Friend WithEvents DataColumn89 As System.Data.DataColumn
    Friend WithEvents DataColumn90 As System.Data.DataColumn
    Friend WithEvents DataColumn91 As System.Data.DataColumn
    Friend WithEvents DataColumn92 As System.Data.DataColumn
    Friend WithEvents DataColumn93 As System.Data.DataColumn
    Friend WithEvents DataColumn94 As System.Data.DataColumn
    Friend WithEvents DataColumn95 As System.Data.DataColumn
    Friend WithEvents DataColumn96 As System.Data.DataColumn
    Friend WithEvents DataColumn97 As System.Data.DataColumn
    Friend WithEvents DataColumn98 As System.Data.DataColumn
    Friend WithEvents DataColumn99 As System.Data.DataColumn
    Friend WithEvents DataColumn100 As System.Data.DataColumn
    Friend WithEvents DataColumn101 As System.Data.DataColumn
    Friend WithEvents DataColumn102 As System.Data.DataColumn
    Friend WithEvents DataColumn103 As System.Data.DataColumn
    Friend WithEvents DataColumn104 As System.Data.DataColumn
    Friend WithEvents DataColumn105 As System.Data.DataColumn
    Friend WithEvents DataColumn106 As System.Data.DataColumn
    Friend WithEvents DataColumn107 As System.Data.DataColumn
    Friend WithEvents DataColumn108 As System.Data.DataColumn
    Friend WithEvents DataColumn109 As System.Data.DataColumn
    Friend WithEvents DataColumn110 As System.Data.DataColumn
    Friend WithEvents DataColumn111 As System.Data.DataColumn
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    ''' <summary>
    ''' A DataTable field whose columns can come from the numbered DataColumn fields around it.
    ''' </summary>
    Friend WithEvents レース予想回収情報_レース投票方法毎 As System.Data.DataTable
    Friend WithEvents DataColumn112 As System.Data.DataColumn
    Friend WithEvents DataColumn113 As System.Data.DataColumn
    Friend WithEvents DataColumn114 As System.Data.DataColumn
    Friend WithEvents DataColumn115 As System.Data.DataColumn
    Friend WithEvents DataColumn116 As System.Data.DataColumn
    Friend WithEvents DataColumn117 As System.Data.DataColumn
    Friend WithEvents DataColumn118 As System.Data.DataColumn
    Friend WithEvents DataColumn119 As System.Data.DataColumn
    Friend WithEvents DataColumn120 As System.Data.DataColumn
    Friend WithEvents DataColumn121 As System.Data.DataColumn
    Friend WithEvents DataColumn122 As System.Data.DataColumn
    Friend WithEvents DataColumn123 As System.Data.DataColumn
    Friend WithEvents DataColumn124 As System.Data.DataColumn
    Friend WithEvents DataColumn125 As System.Data.DataColumn
    Friend WithEvents DataColumn126 As System.Data.DataColumn
    Friend WithEvents DataColumn127 As System.Data.DataColumn
    Friend WithEvents DataColumn128 As System.Data.DataColumn
    Friend WithEvents DataColumn129 As System.Data.DataColumn
    Friend WithEvents DataColumn130 As System.Data.DataColumn

#Region "任意で変更して良い項目"

    ''
    ''プレミアムバージョンの場合は一括取得機能を実装するフラグをTrueにするフラグ
    Private Const IS_PREMIUM As Boolean = False
    ''
    ''１件単位での取得の場合に抽出を許容する最低限の金額区分
    ''総賞金が500万以下の馬は抽出しないロジック例
    Private ReadOnly MINIMUM_VALUE As Decimal = New Decimal(5000)

#End Region

    ''
    ''レジストリ情報取得キー値
    Private Const KEY_VALUE As String = "Enter_Key72a"
    ''' <summary>
    ''' Kept as a separate constant from AN_VALUE_PREMIUM, so the two variants never share a value.
    ''' </summary>
    Private Const AN_VALUE As String = "Open_Key_Normal_051"
    Private Const AN_VALUE_PREMIUM As String = "Open_Key_Premium_81"

    ''' <summary>
    ''' Read while field initializers run, which is before InitializeComponent is called in the
    ''' constructor.
    ''' </summary>
    Private PRODUCT_NAME As String = Application.ProductName
    ''' <summary>
    ''' A composite format with two placeholders. For example, String.Format(ME_TEXT, 3, 10) yields
    ''' the product name followed by " [ 3/10 ]". It is built once from PRODUCT_NAME, so later
    ''' changes to PRODUCT_NAME do not reach it.
    ''' </summary>
    Private ME_TEXT As String = PRODUCT_NAME + " [ {0}/{1} ]"
    ''' <summary>
    ''' On .NET Core and later, Shift-JIS is available only after CodePagesEncodingProvider is
    ''' registered. Without that, this initializer throws while the form is being constructed.
    ''' </summary>
    Private ReadOnly TEXT_ENCODING As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")

    Private maxCount As Long = 0
    ''' <summary>
    ''' Minus one sits just before index 0, so a single increment reaches the first element.
    ''' </summary>
    Private currentIndex As Long = -1
    Private currentIndex2 As Long = -1
    Private currentIndex3 As Long = -1
    ''' <summary>
    ''' Starts as a one-element array holding an empty string, so its Length is 1 rather than 0. The
    ''' next two lists start as Nothing and need a null check before Length or indexing.
    ''' </summary>
    Private userList As String() = New String() {""}
    Private userList2 As String() = Nothing
    Private userList3 As String() = Nothing
    ''' <summary>
    ''' With no initializer, this starts as Nothing rather than an empty string.
    ''' </summary>
    Private NGRaceList As String
    Private readerUrl As String = ""

    Private isStart As Boolean = True

    Private pastUrl As String = ""
    Private strLog As String = ""
    Private pastGetRaceId As String = ""
    Private isFirstFileRead As Boolean = True

#Region "アプリケーションに関する項目"

    ''' <summary>
    ''' Because ArrayList stores Object, every element read back must be cast to its real type.
    ''' </summary>
    Private keisanList As ArrayList = New ArrayList

    ''' <summary>
    ''' Amounts use Decimal, which keeps base-10 sums exact. The counts use Int32, which raises
    ''' OverflowException past about 2.1 billion under Visual Basic's default overflow checking.
    ''' </summary>
    Private decRuikeiKounyuuKaisuu As Decimal = New Decimal(0)
    Private decRuikeiGoukeiKingaku As Decimal = New Decimal(0)
    Private intRuikeiYosouCount As Int32 = 0
    Private intRuikeiAtariCount As Int32 = 0

    ''' <summary>
    ''' A second, independent set of the same four accumulators. Updating one set never changes the
    ''' other.
    ''' </summary>
    Private decRuikeiKounyuuKaisuu2 As Decimal = New Decimal(0)
    Private decRuikeiGoukeiKingaku2 As Decimal = New Decimal(0)
    Private intRuikeiYosouCount2 As Int32 = 0
    Private intRuikeiAtariCount2 As Int32 = 0

#End Region

    ''' <summary>
    ''' The controls exist only after InitializeComponent returns, so anything that touches them
    ''' belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The containers are released only on an explicit dispose. A finalizer call passes False
        ' and skips this step.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not components existed, so the base form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
