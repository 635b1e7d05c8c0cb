' The part's global constants (imported by clsMay.vb, used by ClsPLV.vb) and the RTF that the text boxes save.
Module eModule
    ' An empty text.
    Public Const gcRong As String = ""
    ' The row count of an empty table.
    Public Const gCSDLRong As Integer = 0

    ' The RTF of Hop for saving. Mono's RichTextBox (generator "Mono RichTextBox") writes each character above 0x7F
    ' as \' and its bare hex code ("Đa" as \'110a), which no reader can split: each such code, taken in the order of
    ' the box's Text, is written as \uN? instead. Other RTF is returned as it is.
    Friend Function RtfDeLuu(ByVal Hop As RichTextBox) As String
        RtfDeLuu = Hop.Rtf
        If InStr(RtfDeLuu, "\generator Mono RichTextBox;") = 0 Then Exit Function
        Dim ViTri As Integer = 1
        For Each KyTu As Char In Hop.Text
            If AscW(KyTu) > &H7F Then
                Dim MaCu As String = "\'" & Hex(AscW(KyTu))
                Dim MaMoi As String = "\u" & If(AscW(KyTu) > 32767, AscW(KyTu) - 65536, AscW(KyTu)) & "?"
                ViTri = InStr(ViTri, RtfDeLuu, MaCu)
                If ViTri = 0 Then Exit Function
                RtfDeLuu = Left(RtfDeLuu, ViTri - 1) & MaMoi & Mid(RtfDeLuu, ViTri + MaCu.Length)
                ViTri += MaMoi.Length
            End If
        Next
    End Function
End Module
