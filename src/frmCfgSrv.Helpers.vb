' Helpers for the configuration form that write keys and values under HKEY_LOCAL_MACHINE, fill
' ?-tokens in text templates from the form's fields, and list the machine's network adapters. The
' registry helpers log failures to the Err log and hand the exception back through Ierr. Control
' events copy fields between tabs and set the system currency from the chosen location. The
' location code in vesLoc is set by the location combo and read by Vrb_Set.
Imports System.Net.NetworkInformation
Imports Microsoft.Win32
Imports System.Security.Principal
Partial Friend Class frmCfgSrv
    Inherits System.Windows.Forms.Form

    Private Enum VtbPest As Integer
        CfgSrv
        RegComp
        MtrPro
        MtrNtf
        Bd
        RegSis
        UsrADM
        Sis
        CiaSuc
    End Enum

    ''' <summary>
    ''' Opens Key writable and creates SKey under it. A missing Key leaves Rgs as Nothing, and the
    ''' resulting exception is caught like any other. Ierr is Nothing only on success.
    ''' </summary>
    Private Sub HLM_SKey_Cre(ByVal Key As String, ByVal SKey As String, ByRef Ierr As Exception)
        Ierr = Nothing
        Try
            Dim Rgs As RegistryKey = Registry.LocalMachine.OpenSubKey(Key, True)
            ' CreateSubKey also opens an existing subkey, so calling this twice does not fail.
            Rgs.CreateSubKey(SKey).Close()
            Rgs.Close()
        Catch x As Exception
            GE_Log.Log_Anx(x.Message & vbCrLf & x.StackTrace, "Err")
            Ierr = x
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as HLM_SKey_Cre and stores Vlr as a string value named NomVlr,
    ''' overwriting any existing value.
    ''' </summary>
    Private Sub HLM_Key_SetVlr(ByVal Key As String, ByVal NomVlr As String, ByVal Vlr As String, ByRef Ierr As Exception)
        Ierr = Nothing
        Try
            Dim Rgs As RegistryKey = Registry.LocalMachine.OpenSubKey(Key, True)
            Rgs.SetValue(NomVlr, Vlr)
            Rgs.Close()
        Catch x As Exception
            GE_Log.Log_Anx(x.Message & vbCrLf & x.StackTrace, "Err")
            Ierr = x
        End Try
    End Sub

    ''' <summary>
    ''' Tokens are replaced in the listed order. A new token whose name starts with an earlier one,
    ''' such as ?CiaX after ?Cia, would be partly consumed. Example: "?Cia-?Suc" with company 01 and
    ''' branch 02 gives "01-02".
    ''' </summary>
    Public Function Vrb_Set(Txt As String) As String
        ' vesLoc stays empty until a location is picked, so ?Loc falls back to VEN.
        If String.IsNullOrEmpty(vesLoc) Then vesLoc = "VEN"

        Dim Ret As String = Trim(Txt)
        Ret = Replace(Ret, "?Cia", txtCia.Text)
        ' IIf returns an Object, and Replace turns it into "1" when checked or "0" when not.
        Ret = Replace(Ret, "?IndCltNum", IIf(chkIndCltNum.Checked, 1, 0))
        Ret = Replace(Ret, "?IndPrdNum", IIf(chkIndPrdNum.Checked, 1, 0))
        Ret = Replace(Ret, "?IndPvdNum", IIf(chkIndPvdNum.Checked, 1, 0))
        Ret = Replace(Ret, "?LngClt", txtLngClt.Text)
        Ret = Replace(Ret, "?LngNumDoc", txtLngNumDoc.Text)
        Ret = Replace(Ret, "?LngPlu", txtLngPlu.Text)
        Ret = Replace(Ret, "?LngPrd", txtLngPrd.Text)
        Ret = Replace(Ret, "?LngPvd", txtLngPvd.Text)
        Ret = Replace(Ret, "?Loc", vesLoc)
        Ret = Replace(Ret, "?MonRef", txtMonRef.Text)
        Ret = Replace(Ret, "?MonSis", txtMonSis.Text)
        Ret = Replace(Ret, "?NomBD", txtNomBd.Text)
        Ret = Replace(Ret, "?NomCia", txtNomCia.Text)
        Ret = Replace(Ret, "?NomSuc", txtNomSucIni.Text)
        Ret = Replace(Ret, "?NomUsr", txtNomUsr.Text)
        Ret = Replace(Ret, "?Psw", txtPswUsr.Text)
        Ret = Replace(Ret, "?RznSoc", txtRznSoc.Text)
        Ret = Replace(Ret, "?TipTsaClt", txtTipTsaClt.Text)
        Ret = Replace(Ret, "?TipTsaPvd", txtTipTsaPvd.Text)
        Ret = Replace(Ret, "?Suc", txtSucIni.Text)
        Ret = Replace(Ret, "?Usr", txtUsr.Text)

        Return Ret

    End Function

    ''' <summary>
    ''' Returns a 1-based Collection with one description per interface, in the order the system
    ''' reports them.
    ''' </summary>
    Private Function GetTarjsLoc() As Collection
        Dim Ret As New Collection

        'Instantiate array to store details of the network  
        'interfaces on the local machine.  
        Dim Fcs As NetworkInterface() =
            NetworkInterface.GetAllNetworkInterfaces()

        'Declare loop mechanism to iterate through the   
        'collection and add the description of each nic.  
        For Each Fc As NetworkInterface In Fcs
            Ret.Add(Fc.Description)
        Next Fc

        Return Ret

    End Function

    ''' <summary>
    ''' Keeps the MtrPro tab's company field in step with the main one.
    ''' </summary>
    Private Sub TxtCia_TextChanged(sender As Object, e As EventArgs) Handles txtCia.TextChanged
        txtCiaMtrPro.Text = txtCia.Text
    End Sub

    Private Sub TxtSucIni_TextChanged(sender As Object, e As EventArgs) Handles txtSucIni.TextChanged
        txtSucMtrPro.Text = txtSucIni.Text
    End Sub

    ''' <summary>
    ''' Validated fires only after the field passes validation and loses focus.
    ''' </summary>
    Private Sub TxtSrvBd_Validated(sender As Object, e As EventArgs) Handles txtSrvBd.Validated
        Tarjs_Crg()
    End Sub

    Private Sub CmdVlrReg_Click(sender As Object, e As EventArgs) Handles cmdVlrReg.Click
        VlrReg_Cre()
    End Sub

    ''' <summary>
    ''' Cod is read by late binding, so every item must expose it. For example, PAN sets the
    ''' currency to PAB, and an unknown code clears it.
    ''' </summary>
    Private Sub CboLoc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLoc.SelectedIndexChanged
        Dim vesCbo As Object = cboLoc.SelectedItem
        vesLoc = vesCbo.Cod
        Select Case vesLoc
            Case "PAN"
                txtMonSis.Text = "PAB"
            Case "VEN"
                txtMonSis.Text = "VEF"
            Case "GTM"
                txtMonSis.Text = "GTQ"
            Case "ESP"
                txtMonSis.Text = "EUR"
            Case Else
                txtMonSis.Text = ""
        End Select
    End Sub

    Private Sub cbsTarjs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbsTarjs.SelectedIndexChanged
    End Sub

    Private Sub cmdUsrAct_Click(sender As Object, e As EventArgs) Handles cmdUsrAct.Click
        Me.txtUsrComp.Text = WindowsIdentity.GetCurrent.Name
    End Sub

End Class
