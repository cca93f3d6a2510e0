' Stand-in for Windows' System Information tool (MSInfo32.exe), which the About box's System Info
' button starts and which is not rebuilt here. It shows a few facts about this machine, read when
' it runs, in one message box.
Imports System.Windows.Forms

Module SystemInformation

    Sub Main()
        Dim computer As New Microsoft.VisualBasic.Devices.ComputerInfo()
        Dim facts As String() = {
            "Operating system: " & Environment.OSVersion.ToString(),
            "Machine name: " & Environment.MachineName,
            "Processors: " & Environment.ProcessorCount.ToString(),
            "Physical memory: " & (computer.TotalPhysicalMemory \ (1024UL * 1024UL)).ToString("N0") & " MB",
            "Runtime version: " & Environment.Version.ToString()}
        MessageBox.Show(String.Join(Environment.NewLine, facts), "System Information")
    End Sub

End Module
