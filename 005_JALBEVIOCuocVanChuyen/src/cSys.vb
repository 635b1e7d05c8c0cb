''' <summary>
''' Converts numbers to and from dot-decimal text. A Double is formatted by the current culture and
''' its commas become dots. Text is trimmed, its commas become dots, and Val parses it, with Nothing
''' or blank giving 0.
''' </summary>
Friend Class cSys

    Public Shared Function ConvertToDotDouble(ByVal Gt As Double) As String
        ' Nham convert Double thanh dang Double phu hop voi SQL
        Dim StringGT As String = Gt
        If StringGT.IndexOf(",") <> -1 Then
            StringGT = StringGT.Replace(",", ".")
        End If
        Return StringGT
    End Function

    Public Shared Function CDblK(ByVal Chuoi As String) As Double
        If Not Chuoi Is Nothing Then
            Chuoi = Chuoi.Trim()
            If Not Chuoi = String.Empty Then
                Chuoi = Chuoi.Replace(",", ".")
                Return Val(Chuoi)
            End If
        End If
        Return 0
    End Function

End Class
