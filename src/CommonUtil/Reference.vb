Namespace CommonUtil

    Public Class Reference

        ''' <summary>
        ''' 画面の位置とサイズ
        ''' </summary>
        Public Structure AppPosition
            ''' <summary>
            ''' AppPos is the top-left corner; Width and Height are stored as separate integers
            ''' beside it.
            ''' </summary>
            Public AppPos As System.Drawing.Point
            Public Width As Integer
            Public Height As Integer
        End Structure

    End Class

End Namespace
