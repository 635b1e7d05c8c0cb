' Shows a modal picker that loads a three-level code tree from a database table and hands back the
' code the user chose in MaSo. The caller sets TenTepTdNhom and TenBangTdNhom, calls Constructor,
' then calls HienThi each time a choice is needed. HienThi rebuilds the tree through NapTdNhom
' only when either name differs from the last successful load. Accepting copies the selected
' node's Tag into MaSo. Closing the window only hides it, so the loaded tree is kept until
' Destructor lets the form really close and releases the reader and connection.
Imports velvaDor
Imports G8Data.cDataProcess
Imports System.Data.OleDb
Imports System.Windows.Forms
''' <summary>
''' Danh sách các đối tượng được load tư cơ sở dữ liệu lên
''' Lồng công tác vào Tv_Tree
''' </summary>
''' <remarks></remarks>

Public Class frmMucLuc

#Region "Biến kiểu Form Đối tượng SS"
    ''' <summary>
    ''' While False, FormClosing cancels the close and hides the form instead; only Destructor sets
    ''' it to True.
    ''' </summary>
    Private ChoPhepDong As Boolean
    Private KQ As Integer
    ''' <summary>
    ''' Result of the dialog: empty unless the user accepted a second- or third-level node.
    ''' </summary>
    Public MaSo As String
    Private DuongDan As String

    Public TenBangTdNhom As String                              'Cơ sở dữ liệu truy xuất , sẽ set bên ngoài class này
    Public TenTepTdNhom As String                               'Sẽ được set từ Class Nhóm (Không cần tạo BeLuuTru tương ứng và có thể thay đối khác Nhóm)

    'Khai báo biến bắt lỗi theo cấu trúc 
    Private TenBangTdNhomCu As String
    ''' <summary>
    ''' Names used by the last successful NapTdNhom; HienThi compares against them to skip
    ''' reloading, and clears them after a failed load so the next call retries.
    ''' </summary>
    Private TenTepTdNhomCu As String
    Private ErrHdObject As New cErrHandler
    Private BangTdNhom As OleDbDataReader                       'Chứa bảng tên nhóm
    ''' <summary>
    ''' One reader and one connection are reused for every query in NapTdNhom and are closed when
    ''' loading ends.
    ''' </summary>
    Private CnTdNhom As OleDbConnection

#End Region

#Region "Khai bao bien cho form"
    ''' <summary>
    ''' First character of each node Name marks its level: C for chapter roots, M for the second
    ''' level, N for the third; GanMaSo and the double-click handler depend on it.
    ''' </summary>
    Private Const C As Char = "C"c
    Private Const M As Char = "M"c
    Private Const N As Char = "N"c
    Private Const PC As String = " - "
#End Region

#Region "Các hàm thuộc tính mà bên ngoài có thể truy xuất"
    ''' <summary>
    ''' Clears the close guard and the cached names, so the next HienThi reloads whenever names have
    ''' been set.
    ''' </summary>
    Public Sub Constructor()
        ChoPhepDong = False
        TenTepTdNhomCu = String.Empty
        TenBangTdNhomCu = String.Empty
    End Sub

    ''' <summary>
    ''' Returns 0 on success, otherwise the error number after trapping it.
    ''' </summary>
    Public Function Destructor() As Integer
        On Error GoTo Err_
        ChoPhepDong = True
        CloseTable(BangTdNhom, True)
        CloseConnection(CnTdNhom, True)
        Me.Close()
Err_:
        ' The Err_ label is also reached on normal completion, so only a nonzero Err.Number counts
        ' as a failure.
        If Err.Number <> 0 Then
            Destructor = Err.Number
            'Do đóng form trước khi trở về không thế gọi ShowErr
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsMucLuc.Destructor")
            Err.Clear()
        End If
    End Function

    Private Sub frmMucLuc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If tvTdNhom.Visible AndAlso tvTdNhom.Enabled Then KQ = tvTdNhom.Focus()
    End Sub

    'Dùng sự kiện từ FormClosing thay cho FormClosed vì sử lý Cancel to hơn
    'Nên dùng kiểu Hide thay cho Close
    'sẽ không hoàn lại bộ nhướng
    Private Sub frmML_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Hiding rather than closing keeps the form and its tree for the next HienThi.
        If Not ChoPhepDong Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Strips trailing zeros from MaSo after trimming, e.g. "10200" becomes "102".
    ''' </summary>
    Public Sub XoaSo0CuoiMaSo()
        Dim S As Short

        'Bỏ hết số 0 đằng sau
        If Me.MaSo Is Nothing Then Exit Sub
        If Me.MaSo = String.Empty Then Exit Sub
        Me.MaSo = Me.MaSo.Trim

        ' Scans from the last character backward and cuts after the first non-zero; if every
        ' character is "0" nothing is cut and MaSo stays as it was.
        For S = CShort(Me.MaSo.Length - 1) To 0 Step -1
            If Me.MaSo.Substring(S, 1) <> "0" Then
                Me.MaSo = Me.MaSo.Substring(0, S + 1)
                Exit For
            End If
        Next S
    End Sub

    Public Function HienThi() As Integer
        On Error GoTo Err_

        ' Cleared first so that closing without accepting leaves MaSo empty.
        Me.MaSo = String.Empty

        If Me.TenTepTdNhomCu <> Me.TenTepTdNhom OrElse Me.TenBangTdNhomCu <> Me.TenBangTdNhom Then
            Me.TenTepTdNhomCu = Me.TenTepTdNhom
            Me.TenBangTdNhomCu = Me.TenBangTdNhom
            KQ = Me.NapTdNhom()
            ' Forgets the cached names so a later call tries to load again instead of showing a
            ' stale or empty tree.
            If KQ <> 0 Then
                Me.TenTepTdNhomCu = String.Empty
                Me.TenBangTdNhomCu = String.Empty
                HienThi = KQ
                Exit Function
            End If
        End If

        '4.Mở giao diện
        KQ = Me.ShowDialog

' The ShowDialog result is not returned; the function yields 0 on success and the caller reads
' MaSo.
Err_:
        If Err.Number <> 0 Then
            HienThi = Err.Number
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : HienThi")
            Err.Clear()
        End If
    End Function

    'Bên ngoài set đường dẫn ,phần mở rộng 
    Public WriteOnly Property pAppPath() As String
        Set(ByVal Value As String)
            ' Trims and drops one trailing backslash, e.g. "abc\" becomes "abc".
            DuongDan = Value.Trim
            If DuongDan.EndsWith("\") Then DuongDan = DuongDan.Substring(0, DuongDan.Length - 1)
        End Set
    End Property

#Region "Lấy mã và chọn lại vị trí"

    ''' <summary>
    ''' Returns 0 or the trapped error number; MaSo stays empty when no node is selected.
    ''' </summary>
    Private Function GanMaSo() As Integer
        On Error GoTo Err_
        Dim Nut As TreeNode
        Me.MaSo = String.Empty
        Nut = Me.tvTdNhom.SelectedNode
        If Nut Is Nothing Then
            Exit Function
        End If
        ' Chapter nodes (prefix C) fall through, so choosing a chapter gives an empty MaSo.
        Select Case CChar(Nut.Name.Substring(0, 1))
            Case M, N
                Me.MaSo = CStr(Nut.Tag)
        End Select

Err_:
        Nut = Nothing
        If Err.Number <> 0 Then
            GanMaSo = Err.Number
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : GanMaSo")
            Err.Clear()
        End If
    End Function

    Private Sub CmdGap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdGap.Click
        Me.BungGapNode(False)
    End Sub

    Private Sub CmdBung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBung.Click
        Me.BungGapNode(True)
    End Sub

    ''' <summary>
    ''' Acts only on root nodes: ExpandAll opens each whole subtree, while Collapse(False) also
    ''' collapses every descendant, so a later expand starts fully closed.
    ''' </summary>
    Private Sub BungGapNode(ByRef Bung As Boolean)
        'Cách bung gấp 1 node khác với link sự thể chi vào suy biến
        Dim A, I As Integer
        Dim Nut As TreeNode
        'Tham gia truyền sự kiện tuần tự nên nên cẩn thận
        If Me.tvTdNhom.Visible And Me.tvTdNhom.Enabled Then
            A = Me.tvTdNhom.Focus()
        End If

        For I = 0 To Me.tvTdNhom.Nodes.Count - 1
            Nut = Me.tvTdNhom.Nodes(I)
            If Bung Then
                Nut.ExpandAll()
            Else
                Nut.Collapse(False)
            End If
        Next I
        Nut = Nothing
    End Sub

    Private Sub CmdDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDong.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Hides first, which ends the modal dialog, then records the selected code.
    ''' </summary>
    Private Sub CmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdChapNhan.Click
        Me.Hide()
        KQ = Me.GanMaSo()
    End Sub

    Private Sub tvTdNhom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvTdNhom.DoubleClick
        Dim Nut As TreeNode
        Dim Key As String
        Nut = Me.tvTdNhom.SelectedNode
        If Nut IsNot Nothing Then
            Key = Nut.Name
            If Key IsNot Nothing AndAlso Key <> String.Empty Then
                ' AndAlso binds tighter than OrElse, so this accepts a second-level node without
                ' children, or any third-level node.
                If Key.StartsWith(M) AndAlso Nut.Nodes.Count = 0 OrElse Key.StartsWith(N) Then
                    Me.CmdChapNhan_Click(Nothing, Nothing)
                End If
            End If
        End If

        Key = Nothing
        Nut = Nothing
    End Sub


    'Cách xử lý bảng chủ
    Private Function NapTdNhom() As Integer
        ' Builds the tree level by level, running one query per parent node, and returns 0 or an
        ' error code.
        On Error GoTo Err_
        ' Counters start at -1 and are incremented before use, so indexes begin at 0; B and D are
        ' never reset per parent, which makes every node Name unique across the whole tree.
        Dim A As Short = -1
        Dim B As Short = -1
        Dim D As Short = -1
        Dim I As Short
        Dim Sql As String
        Dim MaChuong, MaMuc, MaMucCon As String
        Dim tv_Nut As TreeNode
        Dim arrCha(), arrCon() As TreeNode
        Dim S As String

        Me.tvTdNhom.Nodes.Clear()
        ' Chapters are rows with Loai = 1, ordered by STT and then by Ma.
        Sql = "Select Ma, Ten From " & Me.TenBangTdNhom & " Where Loai = 1 Order By STT, Ma"

        KQ = CreateReadOnlyTable(Me.TenTepTdNhom, Me.BangTdNhom, Me.CnTdNhom, Sql, False)
        If KQ <> 0 Then
            NapTdNhom = KQ
            GoTo Err_
        End If
        With Me.BangTdNhom
            ' With no chapters it jumps to cleanup and returns 0 with an empty tree.
            If Not .HasRows Then GoTo Err_
            While .Read()
                MaChuong = .Item("Ma").ToString.Trim
                S = MaChuong & ": " & Me.BangTdNhom.Item("Ten").ToString.Trim
                A += 1
                ReDim Preserve arrCha(A)
                arrCha(A) = Me.tvTdNhom.Nodes.Add(C & CStr(A), S)
                arrCha(A).Tag = MaChuong
            End While
            .Close()
        End With

        For I = 0 To A
            MaChuong = CStr(arrCha(I).Tag)
            ' The second level takes Loai 2 rows and also Loai 3 rows with an empty MaMuc, which
            ' hang directly under the chapter; quotes in the code are doubled for the SQL literal.
            Sql = "Select Ma, Ten From " & Me.TenBangTdNhom & " Where (Loai = 2 Or (Loai = 3 And MaMuc = '')) And MaChuong = '" & Replace(MaChuong, "'", "''") & "' Order By Ma"
            KQ = CreateReadOnlyTable(Me.TenTepTdNhom, Me.BangTdNhom, Me.CnTdNhom, Sql, False)
            If KQ <> 0 Then
                NapTdNhom = KQ
                GoTo Err_
            End If
            With Me.BangTdNhom
                If .HasRows Then
                    While .Read()
                        MaMuc = .Item("Ma").ToString.Trim
                        S = MaMuc & PC & Me.BangTdNhom.Item("Ten").ToString.Trim
                        B += 1

                        ReDim Preserve arrCon(B)
                        arrCon(B) = arrCha(I).Nodes.Add(M & CStr(B), S)
                        arrCon(B).Tag = MaMuc
                    End While
                End If
                .Close()
            End With
        Next I
        For I = 0 To B
            MaMuc = CStr(arrCon(I).Tag)
            ' Third-level rows are matched by MaMuc alone, not by chapter, so a second-level code
            ' that appears in two chapters gets the same children under both.
            Sql = "Select Ma, Ten From " & Me.TenBangTdNhom & " Where Loai = 3 And MaMuc = '" & Replace(MaMuc, "'", "''") & "' Order By Ma"
            KQ = CreateReadOnlyTable(Me.TenTepTdNhom, Me.BangTdNhom, Me.CnTdNhom, Sql, False)
            If KQ <> 0 Then
                NapTdNhom = KQ
                GoTo Err_
            End If

            With Me.BangTdNhom
                If .HasRows Then
                    While .Read()
                        MaMucCon = .Item("Ma").ToString.Trim
                        S = MaMucCon & PC & Me.BangTdNhom.Item("Ten").ToString.Trim
                        D += 1

                        tv_Nut = arrCon(I).Nodes.Add(N & CStr(D), S)
                        tv_Nut.Tag = MaMucCon
                    End While
                End If
                .Close()
            End With
        Next I

' Cleanup runs on success and on failure, always closing the reader and the connection.
Err_:
        MaChuong = Nothing
        MaMuc = Nothing
        MaMucCon = Nothing
        Sql = Nothing
        S = Nothing
        arrCha = Nothing
        arrCon = Nothing
        tv_Nut = Nothing
        CloseTable(Me.BangTdNhom, True)
        CloseConnection(Me.CnTdNhom, True)
        If Err.Number <> 0 Then
            NapTdNhom = Err.Number
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : NapTDNhom")

            Err.Clear()
        End If
    End Function

#End Region
#End Region
End Class
