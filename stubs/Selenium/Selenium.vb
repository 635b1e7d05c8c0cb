' Stands in for SeleniumBasic (Selenium.dll, the .NET API of the SeleniumBasic COM library): only the type and member
' signatures 009_CuocVC calls, so that 009 builds. This is a skeleton; the working stand-in hands each member on to
' the NuGet package Selenium.WebDriver (issue 16). Until then every member raises NotImplementedException.
Public Class WebDriver
    Public Sub Start(ByVal browser As String, Optional ByVal baseUrl As String = Nothing)
        Throw New NotImplementedException()
    End Sub

    Public Function [Get](ByVal url As String, Optional ByVal timeout As Integer = -1, Optional ByVal raise As Boolean = True) As Boolean
        Throw New NotImplementedException()
    End Function

    Public Sub Quit()
        Throw New NotImplementedException()
    End Sub

    Public ReadOnly Property Window As Window
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property Windows As List
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Function FindElementByTag(ByVal tagname As String, Optional ByVal timeout As Integer = -1, Optional ByVal raise As Boolean = True) As WebElement
        Throw New NotImplementedException()
    End Function

    Public Function FindElementByXPath(ByVal xpath As String, Optional ByVal timeout As Integer = -1, Optional ByVal raise As Boolean = True) As WebElement
        Throw New NotImplementedException()
    End Function

    Public Function FindElementsByTag(ByVal tagname As String, Optional ByVal minimum As Integer = 0, Optional ByVal timeout As Integer = 0) As WebElements
        Throw New NotImplementedException()
    End Function
End Class

Public Class WebElement
    Public Function Text() As String
        Throw New NotImplementedException()
    End Function

    Public Sub Click()
        Throw New NotImplementedException()
    End Sub

    Public Function SendKeys(ByVal keys As String, Optional ByVal modifiers As String = Nothing) As WebElement
        Throw New NotImplementedException()
    End Function

    Public Function ScrollIntoView() As WebElement
        Throw New NotImplementedException()
    End Function

    Public Function Clear() As WebElement
        Throw New NotImplementedException()
    End Function

    Public Function IsEnabled() As Boolean
        Throw New NotImplementedException()
    End Function

    Public Function IsDisplayed() As Boolean
        Throw New NotImplementedException()
    End Function

    Public Function AsSelect() As SelectElement
        Throw New NotImplementedException()
    End Function
End Class

Public Class WebElements
    Implements IEnumerable

    Public ReadOnly Property Count As Integer
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As WebElement
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property First As WebElement
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property Last As WebElement
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Throw New NotImplementedException()
    End Function
End Class

Public Class Window
    Public Sub SetPosition(ByVal x As Integer, ByVal y As Integer)
        Throw New NotImplementedException()
    End Sub

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        Throw New NotImplementedException()
    End Sub

    Public Sub Maximize()
        Throw New NotImplementedException()
    End Sub

    Public ReadOnly Property Title As String
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Function Activate() As Window
        Throw New NotImplementedException()
    End Function

    Public ReadOnly Property Handle As String
        Get
            Throw New NotImplementedException()
        End Get
    End Property
End Class

Public Class List
    Public ReadOnly Property Count As Integer
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Throw New NotImplementedException()
        End Get
    End Property
End Class

Public Class SelectElement
    Public ReadOnly Property Options As WebElements
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Sub SelectByIndex(ByVal index As Integer)
        Throw New NotImplementedException()
    End Sub
End Class
