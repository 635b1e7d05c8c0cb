' Records a reported error by appending it to a text log file, then shows it in a stop-icon
' message box. Trap acts only when given a nonzero error number and a nonempty path, which comes
' from the constructor or the public field.
Imports System.IO
Imports System.Windows.Forms
Imports System.Text
Public Class cErrHandler

    Public pAppPath As String
    Public pFileName As String

    Public Sub Trap(ByRef ErrNumber As Integer, ByRef ErrDescription As String, ByRef FunctionName As String)
        Dim st As StreamWriter
        Dim dtime As Date = Date.Now
        Dim ErrMessage As String
        Dim ButtonPressed As DialogResult
        Dim IsExisted As Boolean

        ' A zero error number or a missing or empty path skips both the log write and the message
        ' box.
        If ErrNumber <> 0 AndAlso pFileName IsNot Nothing AndAlso pFileName.Length > 0 Then
            ' Any runtime error after this point moves on to the next statement instead of leaving
            ' the sub.
            On Error Resume Next
            ' This check runs before the writer opens, because append mode creates a missing file,
            ' so the header goes only into a new file.
            IsExisted = IIf(File.Exists(pFileName), True, False)
            st = New StreamWriter(pFileName, True, System.Text.Encoding.ASCII)

            If Not IsExisted Then
                st.WriteLine("             DAY LA TEP DO CHINH CHUONG TRINH TAO RA DE GHI LOI")
                st.WriteLine("TRONG QUA TRINH THUC HIEN CHUONG TRINH DA XAY RA NHUNG LOI SAU")
                st.WriteLine("__________________________________________________________________")
            End If
            st.WriteLine("")
            st.WriteLine("Ma so loi       : " & ErrNumber.ToString)
            st.WriteLine("Noi dung loi : " & ErrDescription)
            st.WriteLine("Vi tri gay loi  : " & FunctionName)
            st.WriteLine("Ngay             : " & dtime.Day.ToString & "/" & dtime.Month.ToString & "/" & dtime.Year.ToString)
            ' The parts are not zero-padded, so 9:05:07 is written as 9:5:7.
            st.WriteLine("Vao luc         : " & dtime.Hour.ToString & ":" & dtime.Minute.ToString & ":" & dtime.Second.ToString)
            st.Close()
            st = Nothing

            ErrMessage = "Da xay ra loi trong qua trinh thuc hien chuong trinh." & vbCrLf
            ErrMessage = ErrMessage & "Ma so loi       : " & ErrNumber.ToString & vbCrLf
            ErrMessage = ErrMessage & "Noi dung loi : " & ErrDescription & vbCrLf
            ErrMessage = ErrMessage & "Vi tri gay loi  : " & FunctionName

            ButtonPressed = MessageBox.Show(ErrMessage, "Canh bao !", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ErrMessage = Nothing
            Err.Clear()
        End If
    End Sub

    Public Sub New()

    End Sub
    ''' <summary>
    ''' A path made only of spaces trims to empty, which later turns logging off in Trap.
    ''' </summary>
    Public Sub New(ByRef FileName As String)
        pFileName = FileName.Trim

    End Sub

End Class
