' Holds the form's shared state: the screen-definition XML file path, its data object and
' serializer, the Shift_JIS encoding, function-key and control arrays, mode flags, a
' string-to-string dictionary and the selection buttons, plus a constructor that runs
' InitializeComponent.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow
Imports GrapeCity.ActiveReports

Partial Public Class frmH2540MT

    Inherits System.Windows.Forms.Form

#Region "XMLファイル関連"

    'XMLファイル関連-------------------------------------------------------------
    Private mstr画面定義_File As String = "\INI\H2540MT_ファーストセラー.xml"

    ''' <summary>
    ''' Obtained once per form instance, so all the form's code shares one Encoding object.
    ''' </summary>
    Dim Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' 画面定義情報を格納する変数
    ''' </summary>
    Private mXml画面定義 As frmH2540MT.XmlData = New XmlData

    ''' <summary>
    ''' 画面定義情報をシリアライズする為のシリアライザ
    ''' </summary>
    Private serializer As System.Xml.Serialization.XmlSerializer = _
                                    New System.Xml.Serialization.XmlSerializer(GetType(XmlData))

    'ファーストセラーに掛かるFunction版について
    Private mblnFkeyUse(24) As Boolean    'Fkey有効可否配列(F1～F12,SF1～SF12,仮)

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 100 slots, indices 0 through 99, each Nothing
    ''' until filled.
    ''' </summary>
    Dim mctrlKey(99) As Control   'フォームのコントロール配列

    'XMLファイル関連-------------------------------------------------------------
#End Region

    Private mblnDoubleAction As Boolean = False     '値のダブルクリック用フラグ

    '新モード対応----------------
    Private mblnModeASP As Boolean = False
    '新モード対応----------------

    Protected mintHomeFlag As Integer = 0

    ''' <summary>
    ''' Starts empty for each instance; adding a key that already exists throws, while indexer
    ''' assignment overwrites it.
    ''' </summary>
    Private mMEISAI_Order As Dictionary(Of String, String) = New Dictionary(Of String, String)

#Region "コントロール"

    ''' <summary>
    ''' WithEvents lets handlers in the class attach through Handles clauses.
    ''' </summary>
    Public WithEvents btn選択_店舗 As System.Windows.Forms.Button
    Public WithEvents btn選択_クラス As System.Windows.Forms.Button
    Public WithEvents btn選択_仕入先 As System.Windows.Forms.Button
    Public WithEvents btn選択_メーカー As System.Windows.Forms.Button
    Public WithEvents btn選択_品番 As System.Windows.Forms.Button
    Public WithEvents btn選択_部門 As System.Windows.Forms.Button
    Public WithEvents btn選択_シーズン As System.Windows.Forms.Button
    Public WithEvents btn選択_レポート As System.Windows.Forms.Button
    Public WithEvents btn選択_売上数 As System.Windows.Forms.Button

#End Region

    ''' <summary>
    ''' The field initializers above run before this body.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub subCommand_処理()
    End Sub

End Class
