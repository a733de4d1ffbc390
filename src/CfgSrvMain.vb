Imports System.Net
Imports System.Net.NetworkInformation

Module CfgSrvMain
    ''' <summary>
    ''' Runs the wizard and keeps the settings that its steps changed once the window has closed.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmCfgSrv)
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The host part of a server name as SQL Server names it: "(local)", "host\instance", "host,port".
    ''' </summary>
    Private Function Hst_Obt(ByVal Srv As String) As String
        Dim Hst As String = Trim(Srv).Split("\"c, ","c)(0)
        If Hst = "." OrElse UCase(Hst) = "(LOCAL)" Then Hst = "localhost"
        Return Hst
    End Function

    ''' <summary>
    ''' The IP addresses of a server; on failure Ierr holds the reason and the list is empty.
    ''' </summary>
    Public Function GetIPs(ByVal Srv As String, ByRef Ierr As String) As ArrayList
        Dim Ret As New ArrayList
        Try
            For Each Ip As IPAddress In Dns.GetHostAddresses(Hst_Obt(Srv))
                Ret.Add(Ip.ToString)
            Next
        Catch ex As Exception
            Ierr = ex.Message
        End Try
        Return Ret
    End Function

    Public Function GetIP(ByVal Srv As String, ByRef Ierr As String) As String
        Dim Ips As ArrayList = GetIPs(Srv, Ierr)
        Return If(Ips.Count > 0, CStr(Ips(0)), "")
    End Function

    ''' <summary>
    ''' The MAC address of this machine's card whose description or IP is Tarj, or of its first card
    ''' with an IP and a physical address when Tarj is empty. ErrM says why when no card fits.
    ''' </summary>
    Public Function GetMacAdrEx(ByVal Srv As String, ByVal Tarj As String, ByRef ErrM As String) As String
        Try
            For Each Fc As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                Dim Mac As String = Fc.GetPhysicalAddress().ToString()
                Dim Ips = Fc.GetIPProperties().UnicastAddresses.Select(Function(U) U.Address.ToString())
                If Tarj = "" Then
                    If Mac.Trim("0"c) <> "" AndAlso Ips.Any() Then Return Mac
                ElseIf Fc.Description = Tarj OrElse Ips.Contains(Tarj) Then
                    If Mac.Trim("0"c) = "" Then ErrM = String.Format("La tarjeta {0} no tiene dirección física", Tarj)
                    Return Mac
                End If
            Next
            ErrM = If(Tarj = "", "No hay tarjeta de red con dirección", String.Format("No se encontró la tarjeta {0} en {1}", Tarj, Srv))
        Catch ex As Exception
            ErrM = ex.Message
        End Try
        Return ""
    End Function
End Module
