' Fills two list boxes with the distinct size numbers and colour numbers found in non-deleted
' HACYU rows for the item code in mstrHINBAN. Each entry is the number followed by a name from
' modSK0209MF_Get.fncGetNM_MyTable. fncGet_HacyuList runs the grouped query through the shared
' gobjCommDB command and refills the caller's list. Loading happens in the Shown handler, so
' mstrHINBAN must be set before the form is shown.
Option Explicit On

Imports System.Data.OracleClient
Imports common

Public Class frmSizeColor

#Region "メンバー"
    ''' <summary>
    ''' Item code read in the Shown handler to drive both queries.
    ''' </summary>
    Public mstrHINBAN As String = ""
#End Region

#Region "初期処理"

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        With Me
            .MaximizeBox = False ' 最大化ボタン無効 
            .MinimizeBox = False ' 最小化ボタン無効 
            .ControlBox = False ' コントロールボックス無効
            ' Manual start position makes the form open at whatever Location the caller sets.
            .StartPosition = System.Windows.Forms.FormStartPosition.Manual
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow

        End With
    End Sub
#End Region
    Private Sub frmSizeColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmSizeColor_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim lst As New List(Of Integer)
        Dim i As Integer
        Dim strHINBAN As String
        Dim strSIZENO As String = ""

        strHINBAN = Me.mstrHINBAN

        ' The same list is reused for both passes; fncGet_HacyuList clears it first. A result of 0
        ' rows or -1 on error skips the loop.
        If 0 < Me.fncGet_HacyuList(strHINBAN, lst, "SIZENO") Then
            For i = 0 To lst.Count - 1
                ' Example: size 5 becomes "   5 : " plus its name, since PadLeft(4) right-aligns
                ' numbers of up to four digits.
                strSIZENO = lst(i).ToString.PadLeft(4) & " : " & modSK0209MF_Get.fncGetNM_MyTable(modSK0209MF_Get.gdtbSIZE, lst(i))
                Me.lstSIZE.Items.Add(strSIZENO)
            Next
        End If

        If 0 < Me.fncGet_HacyuList(strHINBAN, lst, "COLONO") Then
            For i = 0 To lst.Count - 1
                strSIZENO = lst(i).ToString.PadLeft(4) & " : " & modSK0209MF_Get.fncGetNM_MyTable(modSK0209MF_Get.gdtbCOLOR, lst(i))
                Me.lsbCOLOR.Items.Add(strSIZENO)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns the row count, or -1 on failure, and leaves lst holding the distinct values of
    ''' strField in ascending order. strField is concatenated into the SQL, so it must be a HACYU
    ''' column name.
    ''' </summary>
    Private Function fncGet_HacyuList(ByVal strHINBAN As String, ByRef lst As List(Of Integer), ByVal strField As String) As Integer

        Dim SQL As String = ""
        Dim iCnt As Integer = 0
        Dim drData As OracleDataReader = Nothing

        '---------------------------------------------------------------------
        SQL &= " SELECT " & strField
        SQL &= " FROM HACYU"
        SQL &= " WHERE "
        SQL &= "     HINBAN = :HINBAN"
        SQL &= " AND DELDATE = 0"
        SQL &= " GROUP BY " & strField
        SQL &= " ORDER BY " & strField

        '---------------------------------------------------------------------

        lst.Clear()
        '<EhHeader>
        Try
            '</EhHeader>
            With gobjCommDB
                .mcmdMate.CommandText = SQL
                .mcmdMate.Connection = .mcnnMate
                .mcmdMate.Parameters.Clear()
                ' If() turns a Nothing item code into an empty string.
                .mcmdMate.Parameters.Add("HINBAN", OracleType.Char).Value = If(strHINBAN, "")
            End With
            drData = gobjCommDB.mcmdMate.ExecuteReader
            Do While (drData.Read)
                ' CInt throws on a NULL or non-numeric value, which ends in the Catch with -1.
                lst.Add(CInt(drData.Item(strField)))
            Loop
            iCnt = lst.Count
            '<EhFooter>
        Catch ex As System.Exception
            Call gobjCommDB.psbログ出力ERR("fncGetList", SQL, Nothing)
            iCnt = -1
        End Try
        '</EhFooter>

        If drData IsNot Nothing Then
            ' Runs on success and failure alike, so the shared command is left without an open
            ' reader or this call's parameter.
            drData.Close()
        End If
        gobjCommDB.mcmdMate.Parameters.Clear()

        '---------------------------------------------------------------------
        Return iCnt
        '---------------------------------------------------------------------

    End Function

    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
