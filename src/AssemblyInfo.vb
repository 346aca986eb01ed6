Imports System.Reflection

''' <summary>
''' Product facts kept as attributes of this assembly (set in App.vbproj): the logo file in Img,
''' the licence type (the footer's class) and the footer note (the copyright).
''' </summary>
Public Class AssemblyInfo
    Public Shared Function GetProductLogo() As String
        Return GetMetadata("ProductLogo")
    End Function

    Public Shared Function GetLicenseType() As String
        Return GetMetadata("LicenseType")
    End Function

    Public Shared Function GetApplicationFooterNote() As String
        Return GetType(AssemblyInfo).Assembly.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright
    End Function

    Private Shared Function GetMetadata(ByVal key As String) As String
        Return GetType(AssemblyInfo).Assembly.GetCustomAttributes(Of AssemblyMetadataAttribute)().First(Function(a) a.Key = key).Value
    End Function
End Class
