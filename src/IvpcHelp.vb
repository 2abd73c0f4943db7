''' <summary>
''' Opens the compiled help file that sits beside the executable, at a given topic, its search page
''' or its index, through Windows Forms Help.ShowHelp. The path joins StartupPath with the
''' constant's leading backslash, for example "C:\App" + "\IVPC_HELP.chm".
''' </summary>
Public Class IvpcHelp

    Public Const HelpFileName As String = "\IVPC_HELP.chm"

    Public Shared ReadOnly Property HelpPath() As String
        Get
            Return Application.StartupPath + HelpFileName
        End Get
    End Property

    Public Shared Sub OpenHelpTopic(ByVal parent As Control, ByVal topic As String)
        Help.ShowHelp(parent, HelpPath, HelpNavigator.Topic, topic)
    End Sub

    Public Shared Sub OpenHelpFind(ByVal parent As Control)
        Help.ShowHelp(parent, HelpPath, HelpNavigator.Find, "")
    End Sub

    Public Shared Sub OpenHelpIndex(ByVal parent As Control)
        Help.ShowHelp(parent, HelpPath, HelpNavigator.Index)
    End Sub
End Class
