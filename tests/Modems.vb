Imports System.IO

''' <summary>
''' Stand-in modems for a test, started as stubs/run starts them: a stubs/Modem under socat for
''' each SIM, on its own pseudo-terminal, and listed as a WMI PnP entity ("ZTE NMEA Device
''' (port)") in a file that WMI_PNP_ENTITIES names, so the form's port scan finds them.
''' Dispose stops them.
''' </summary>
Public Class Modems
    Implements IDisposable
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "draveto-modems-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly socats As New List(Of Process)

    ''' <summary>
    ''' One modem for each IMSI, answering from the reply script of the same index (lines as
    ''' stubs/Modem reads them; an empty script when scripts is Nothing). otherEntities go
    ''' first in the WMI list, as other devices.
    ''' </summary>
    Public Sub New(ByVal imsis() As String, Optional ByVal scripts() As String = Nothing, Optional ByVal otherEntities() As String = Nothing)
        Directory.CreateDirectory(dir)
        Dim modem = Path.GetFullPath(Path.Combine(TestContext.CurrentContext.TestDirectory, "../../../../stubs/Modem/bin/Debug/net48/Modem.exe"))
        Dim entities As New List(Of String)(If(otherEntities, New String() {}))
        For n = 0 To imsis.Length - 1
            Dim script = Port(n) & ".script"
            File.WriteAllText(script, If(scripts Is Nothing, "", scripts(n)))
            Dim p As New ProcessStartInfo("socat", String.Format("PTY,link={0},raw,echo=0 ""EXEC:mono {1} {2} {3} {0}.log""", Port(n), modem, script, imsis(n)))
            p.UseShellExecute = False
            p.EnvironmentVariables.Remove("LD_PRELOAD")
            socats.Add(Process.Start(p))
            entities.Add("ZTE NMEA Device (" & Port(n) & ")")
        Next
        For n = 0 To imsis.Length - 1
            For wait = 1 To 50
                If File.Exists(Port(n)) Then Exit For
                Threading.Thread.Sleep(100)
            Next
        Next
        File.WriteAllLines(dir & "/wmi", entities)
        Environment.SetEnvironmentVariable("WMI_PNP_ENTITIES", dir & "/wmi")
    End Sub

    ''' <summary>The port path of modem n (from 0), as the form's port labels show it.</summary>
    Public Function Port(ByVal n As Integer) As String
        Return dir & "/COM" & (n + 1)
    End Function

    ''' <summary>Every command modem n has received, a line each, after a short wait for the last.</summary>
    Public Function Log(ByVal n As Integer) As String
        Threading.Thread.Sleep(300)
        Return If(File.Exists(Port(n) & ".log"), File.ReadAllText(Port(n) & ".log"), "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each s In socats
            s.Kill()
            s.WaitForExit()
        Next
        Environment.SetEnvironmentVariable("WMI_PNP_ENTITIES", Nothing)
        Directory.Delete(dir, True)
    End Sub
End Class
