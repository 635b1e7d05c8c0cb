Imports Microsoft.VisualBasic.Devices

''' <summary>
''' Reads the operating-system name through My.Computer.Info and reduces it to one comparable number
''' plus a server flag.
''' </summary>
Friend Class cWinInfo
  '       XP (32-bit) - Professional (5.1, 5.2) ' 5.1.2600'
  '       XP (64-bit) - Professional (5.1, 5.2)' '5.1.2600'
  '       XP (64-bit) - Server (5.1, 5.2)      ' '5.2.3790'
  '       Vista - Workstation (6.0)            ' '6.0.6000' 
  '       Vista - Server (6.0)                 ' '6.0.6000'
  '       7 - Workstation (6.1)                ' '6.1.7600'
  '       7 - Server R2 (6.1)                  ' '6.1.7600' 
  '       8 - Workstation (6.2, 6.3)           ' '6.3.9600'
  '       8 - Server (6.2, 6.3)                ' '6.3.9600'
  '       8.1 - Workstation (6.3)              ' '6.3.9600'
  '       8.1 - Server (6.3)                   ' '6.3.9600'
  '       10 - Workstation (10)                ' '10.0.10074'
  '       10 - Server (10)                     ' '10.0.10074'
  '       Windows 10 : Version 10.0.14393.206  ' '
  '       Windows 10 : Version 10.0.14393.4530 (MS.101219-356)
  '       Windows 2016 Version 10.0.14393.447 (MS.101219-413)
  Friend Structure KieuWinInfo
    ''' <summary>
    ''' STT holds a year for server editions, the release number for other editions, and a negative
    ''' code for the named older editions in the Select below.
    ''' </summary>
    Dim STT As Double, Ten, Version, Platform As String, LaWindowsServer As Boolean
  End Structure

  ''' <summary>
  ''' Parses OSFullName by word position. "Microsoft Windows 10 Pro" yields 10 from the third word,
  ''' and "Microsoft Windows Server 2016 Standard" yields 2016 from the fourth. A name with too few
  ''' words raises an index error.
  ''' </summary>
  Friend Shared Function WindowsInfo() As KieuWinInfo
    Dim Info As ComputerInfo = My.Computer.Info
    '--
    WindowsInfo.Ten = Info.OSFullName
    WindowsInfo.Version = Info.OSVersion
    WindowsInfo.Platform = Info.OSPlatform
    WindowsInfo.LaWindowsServer = WindowsInfo.Ten.ToUpper().Contains("SERVER")
    '--
    Dim Ds() As String : Ds = WindowsInfo.Ten.Split(New Char() {" "})
    Dim STT As String : WindowsInfo.STT = 0
    '--
    If WindowsInfo.LaWindowsServer Then
      STT = Ds(3) : STT = STT.Replace(","c, "."c) : WindowsInfo.STT = Val(STT)
    Else
      STT = Ds(2).ToUpper()
      '--
      Select Case STT
        Case "95" : WindowsInfo.STT = -1.0
        Case "98" : WindowsInfo.STT = -2.0
        Case "2000" : WindowsInfo.STT = -3.0
        Case "ME" : WindowsInfo.STT = -4.0
        Case "XP" : WindowsInfo.STT = -5.0
        Case "LONGHORN" : WindowsInfo.STT = -6.0
        Case "VISTA" : WindowsInfo.STT = -7.0
        ' Any other word goes through Val after commas become dots, so 8.1 gives 8.1 and 11 gives
        ' 11; a non-numeric word gives 0.
        Case Else : STT = STT.Replace(","c, "."c) : WindowsInfo.STT = Val(STT)
      End Select
    End If
    '--
    STT = Nothing : Ds = Nothing : Info = Nothing
  End Function
End Class
