Option Strict On
Option Explicit On

'''<summary>
'''  一个强类型的资源类，用于查找本地化的字符串等。
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Module SecondaryStrings

    Private messageMan As Global.System.Resources.ResourceManager

    Private messageCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  返回此类使用的缓存的 ResourceManager 实例。
    '''</summary>
    Friend Function GetMessageManager() As Global.System.Resources.ResourceManager
        If messageMan Is Nothing Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WelsaLio.Key.Resource1", GetType(SecondaryStrings).Assembly)
            messageMan = temp
        End If
        Return messageMan
    End Function

    Friend Function GetMessageCulture() As Global.System.Globalization.CultureInfo
        Return messageCulture
    End Function

    Friend Sub SetMessageCulture(ByVal value As Global.System.Globalization.CultureInfo)
        messageCulture = value
    End Sub
End Module
