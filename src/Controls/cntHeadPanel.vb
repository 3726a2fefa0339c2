' cntHeadPanel: 画面上部のヘッダー欄 (共通UI部品)
'   mcntHP_NAME(0-9): 0 画面名 / 1 システム名 / 2 バージョン / 3,4 店舗 / 5,6 端末 / 7,8,9 担当者
Namespace Global.cntHaedPanel

    Public Class cntHeadPanel
        Inherits UserControl

        ''' <summary>
        ''' Texts for the ten labels. They reach the screen only through mcntHP_Disp.
        ''' </summary>
        Public mcntHP_NAME(9) As String

        Private mlblName(9) As Label

        Public Sub New()
            BackColor = Color.SteelBlue
            For intI As Integer = 0 To 9
                mlblName(intI) = New Label With {.AutoSize = True, .ForeColor = Color.White, .BackColor = Color.Transparent}
                Controls.Add(mlblName(intI))
            Next
            ' Only the screen name is drawn large and bold. The other labels keep the control's
            ' font.
            mlblName(0).Font = New Font(Font.FontFamily, 18.0!, FontStyle.Bold)
            mcntHP_Init()
        End Sub

        Public Sub mcntHP_Init()
            For intI As Integer = 0 To 9
                mcntHP_NAME(intI) = ""
            Next
            mcntHP_Disp()
        End Sub

        Public Sub mcntHP_Disp()
            For intI As Integer = 0 To 9
                mlblName(intI).Text = mcntHP_NAME(intI)
            Next
            ' The labels auto-size to their new text, and every position depends on label widths,
            ' so layout must run again after the texts change.
            PerformLayout()
        End Sub

        ' 1行目: 画面名 (左) とシステム名・バージョン (右)、2行目: 店舗・端末・担当者
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            ' Layout can run before the labels exist during construction, so the last label serves
            ' as a guard.
            If mlblName(9) Is Nothing Then Exit Sub
            mlblName(0).Location = New Point(10, 6)
            ' The version is placed against the right edge and the system name just left of it,
            ' both on the top row.
            mlblName(2).Location = New Point(Width - mlblName(2).Width - 10, 6)
            mlblName(1).Location = New Point(mlblName(2).Left - mlblName(1).Width - 10, 6)
            ' 2行目は右寄せ (左下は画面の処理区分ラベルが使う)
            Dim intX As Integer = Width - 10
            ' The first pass walks right to left to find the start x of the second row. The gap
            ' after labels 4 and 6 is 20, ending the store and terminal pairs, and every other gap
            ' is 2.
            For intI As Integer = 9 To 3 Step -1
                intX -= mlblName(intI).Width + If(intI Mod 2 = 0 AndAlso intI < 8, 20, 2)
            Next
            For intI As Integer = 3 To 9
                ' The second pass lays the labels out left to right with the same gaps, so the row
                ' ends about 10 px from the right edge at the fixed y of 70.
                mlblName(intI).Location = New Point(intX, 70)
                intX += mlblName(intI).Width + If(intI Mod 2 = 0 AndAlso intI < 8, 20, 2)
            Next
        End Sub

    End Class

End Namespace

Namespace Global.cntHaedPanel86

    ' 設定画面用 (中身は cntHeadPanel と同じ)
    Public Class cntHeadPanel86
        Inherits Global.cntHaedPanel.cntHeadPanel
    End Class

End Namespace
