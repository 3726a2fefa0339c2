Imports System.Data.OracleClient

' fncInitDB が接続と共通処理クラスだけを渡すマスタクラス (この業務ではそれ以上使わない)

Namespace Global.clsTENPO
    ''' <summary>店舗マスタ</summary>
    Public Class mclsTENPO
        ''' <summary>
        ''' Only the shared connection and the common object are held here; the class defines no
        ''' query of its own, so setting them just stores the references.
        ''' </summary>
        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' The same pair of fields that mclsBUMON and mclsBUNPAI use to run their queries and log
        ''' failures.
        ''' </summary>
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace Global.clsSYOHN
    ''' <summary>商品マスタ</summary>
    Public Class mclsSYOHN
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace Global.clsSNAME
    ''' <summary>商品名マスタ</summary>
    Public Class mclsSNAME
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace Global.clsLBCNT
    ''' <summary>ラベル発行モジュール</summary>
    Public Class mclsLBCNT
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace Global.clsKIKAK
    ''' <summary>規格マスタ</summary>
    Public Class mclsKIKAK
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace Global.cls共通
    ''' <summary>外税計算モジュール</summary>
    Public Class mclsTAX
        ''' <summary>
        ''' No calculation is defined here; like the other classes in this file, it carries only the
        ''' two fields.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class

    ''' <summary>JANコードチェックモジュール</summary>
    Public Class mClsＪＡＮ管理
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace
