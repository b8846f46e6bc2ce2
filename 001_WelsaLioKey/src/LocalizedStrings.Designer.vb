Option Strict On
Option Explicit On

'''<summary>
'''  一个强类型的资源类，用于查找本地化的字符串等。
'''</summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")>
Friend NotInheritable Class LocalizedStrings

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  返回此类使用的缓存的 ResourceManager 实例。
    '''</summary>
    Friend Shared Function GetResourceManager() As Global.System.Resources.ResourceManager
        If resourceMan Is Nothing Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WelsaLio.Key.Resources", GetType(LocalizedStrings).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

    Friend Shared Function GetResourceCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    Friend Shared Sub SetResourceCulture(value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub
End Class
