''' <summary>
''' frm_Main のアイコン一覧 (dgv_Icon) の準備とクリア
''' </summary>
Public Class cls_DGV

    ''' <summary>
    ''' A click on either cell selects the whole row, so each row acts as one entry.
    ''' </summary>
    Public Shared Sub prc_Prepair_DGV()
        With frm_Main.dgv_Icon
            ' 行ヘッダーを消して、アイコン列とファイル列をグリッドの幅に収める
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End With
    End Sub

    Public Shared Sub prc_Clear_DGV()
        frm_Main.dgv_Icon.Rows.Clear()
    End Sub

End Class
