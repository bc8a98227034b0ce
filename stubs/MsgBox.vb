' Stand-in for Microsoft.VisualBasic's MsgBox alone, compiled in only where the OS is not Windows:
' Mono's MsgBox throws where there is no X display, and a service has none, so there the message
' goes to the log and MsgBox answers Ok. With a display the real MsgBox shows it.
Friend Module Mensajes
    Friend Function MsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        If Environment.GetEnvironmentVariable("DISPLAY") <> "" Then Return Microsoft.VisualBasic.Interaction.MsgBox(Prompt, Buttons, Title)
        Log.getLog.Info(Prompt)
        Return MsgBoxResult.Ok
    End Function
End Module
