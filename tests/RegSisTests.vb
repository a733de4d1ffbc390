Imports System.IO
Imports System.Net.NetworkInformation
Imports GE_Encryt
Imports Xunit

''' <summary>Step 8: the request file that registers the system.</summary>
<Collection("Ui")>
Public Class RegSisTests
    Private ReadOnly Fx As Fx

    Public Sub New(ByVal Fx As Fx)
        Me.Fx = Fx
    End Sub

    ''' <summary>
    ''' Must run on the forms' thread. It empties the program's registry values and opens the window
    ''' at the registration step, with server (local) and database LATTICE.
    ''' </summary>
    Friend Shared Function Local() As frmCfgSrv
        Fx.Reg_Ini().Close()
        Dim F = Fx.Frm()
        F.cmdRegSis.PerformClick()
        F.txtSrvBd.Text = "(local)"
        F.txtNomBd.Text = "LATTICE"
        ' Setting Text raises no validation, so OnValidated is invoked through reflection to make
        ' the form react as if the user had left the server box.
        GetType(Windows.Forms.Control).GetMethod("OnValidated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.txtSrvBd, {EventArgs.Empty})
        Return F
    End Function

    <Fact>
    Public Sub SolicitudDeRegistro_CifraMacYBaseDeDatos()
        Fx.Ui(Sub()
                  Dim F = Local()
                  ' Trimming zeros leaves nothing for an all-zero address such as 000000000000, so
                  ' this takes the first interface with a real MAC.
                  Dim Tarj = NetworkInterface.GetAllNetworkInterfaces().First(Function(N) N.GetPhysicalAddress().ToString().Trim("0"c) <> "")
                  Assert.Contains(Tarj.Description, F.cbsTarjs.Items.Cast(Of String))
                  F.cbsTarjs.Text = Tarj.Description
                  Dim Sol As String = Path.Combine(Fx.Tmp, "Solicitud.dat")
                  ' Fic answers the save dialog with Sol, and Modal returns the message-box texts,
                  ' here only the confirmation.
                  Dim Msg = Fx.Modal(Sub() F.cmdGnrSolReg.PerformClick(), Fx.Fic(Sol))
                  Assert.Equal({$"Archivo {Sol} generado"}, Msg)
                  Dim Txt As String = File.ReadAllText(Sol).Trim()
                  Assert.Equal($"Mac:{Tarj.GetPhysicalAddress()}|BD:LATTICE", New clsEncrypt().Decrypt_Txt(Txt))
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub SolicitudSinTarjeta_NoEscribeArchivo()
        Fx.Ui(Sub()
                  Dim F = Local()
                  F.cbsTarjs.Text = ""
                  Dim Sol As String = Path.Combine(Fx.Tmp, "SinTarjeta.dat")
                  Assert.Equal({"Especifique una Tarjeta"}, Fx.Modal(Sub() F.cmdGnrSolReg.PerformClick(), Fx.Fic(Sol)))
                  Assert.False(File.Exists(Sol))
                  F.Close()
              End Sub)
    End Sub
End Class
