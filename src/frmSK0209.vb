' Designer half of the form: it releases the form's component container on disposal and declares
' the form's state, namely an XML path constant, Boolean flags, a screen-definition XmlData field
' and an integer.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSK0209
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not during finalization, and the
        ' Nothing check covers a form with no designer components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the Form releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    '**********************************************************************
    '処　理　名：定数宣言
    '**********************************************************************

    'XMLファイル名
    Private Const C_FILE_MyXML As String = "\INI\SK0209_発注入力.xml"

    ' Fキー表示
    '印刷チェック
    Private mblnChk_Cancel As Boolean
    '登録エラー発生
    Private mblnERR_On As Boolean
    'アップキー入力中フラグ(False:入力中, ture:入力済)
    Private mblnFlgUpKey As Boolean
    '検索キーコントロール配列
    '画面情報変数
    Private mXml画面定義 As XmlData

    '新規データの場合の伝票番号の仮番号
    '二重処理防止
    'グリッド更新確定時の処理NG時 True
    Private mblnFlgMrsNG As Boolean

    ''' <summary>
    ''' Starts at 0, like every field here at its type default, until other code sets it.
    ''' </summary>
    Private mintFindGYO As Integer

End Class
