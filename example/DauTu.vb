Imports DauTu

''' <summary>
''' 010_DauTu: Host BDS APPFOLDER — the real-estate evaluation: the template CauHinh\BDS.xlsx of the folder opens in
''' frmBDS (edit the input sheet, click the result tab to re-grade, export to .xlsx, print with preview).
''' </summary>
Module DauTuJobs
    Sub BDS(ByVal args As String())
        Dim BDS As New cBatDongSan
        BDS.DuongDan = args(0)
        BDS.Constructor()
        BDS.TinhBDS()
        BDS.Destructor()
    End Sub
End Module
