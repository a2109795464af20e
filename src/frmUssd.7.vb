' Loads and saves the form's many settings through getdataFromReg and savedataToReg, and finds up
' to six modems on serial ports. TryToConnect and TryToConnectFast query WMI for Plug and Play
' devices whose name contains a fixed device-name marker, cut the port name out of that name and
' put it in the first empty label of lblPort1 to lblPort6. TryToConnect then hands each filled
' label to TryToIdntyThisModem, which opens the port, sends AT commands and colors the label by
' the start of the reply. The six port labels are the shared state: an empty label is a free slot,
' and both scans stop once all six hold text.
Imports System.Threading
Imports System.IO.Ports
Imports System.Management
Imports System.Text.RegularExpressions

Partial Public Class frmUssd
    Inherits Form

    ''' <summary>
    ''' Fills the text boxes, labels and check boxes from stored keys, one key per control. With On
    ''' Error Resume Next, a read or conversion that fails, such as a stored check-box value that
    ''' cannot become a Boolean, skips only that one control, and loading goes on with the next.
    ''' </summary>
    Private Sub GetDataFromRegNN()
        On Error Resume Next


        txtUssd.Text = getdataFromReg("ussd01")
        txtUssdc2.Text = getdataFromReg("ussd02")
        txtUssdc3.Text = getdataFromReg("ussd03")
        txtUssdc4.Text = getdataFromReg("ussd04")
        txtUssdc5.Text = getdataFromReg("ussd05")
        txtUssdc6.Text = getdataFromReg("ussd06")
        txtUssdc7.Text = getdataFromReg("ussd07")
        txtUssdc8.Text = getdataFromReg("ussd08")
        txtUssdc9.Text = getdataFromReg("ussd09")
        txtUssdc10.Text = getdataFromReg("ussd10")

        txtPass.Text = getdataFromReg("vc001")
        txtPassEC.Text = getdataFromReg("vc001EC")
        txtwait.Text = getdataFromReg("vc002")
        txtMS01.Text = getdataFromReg("vcms001")
        ' txtMS02 is kept under SpNum9, the same key SetDataInRegVCash writes it to, so key names
        ' here need not match control names.
        txtMS02.Text = getdataFromReg("SpNum9")
        txtPassMs.Text = getdataFromReg("vcms004")
        txtSpNum1.Text = getdataFromReg("SpNum1")
        txtSpNum2.Text = getdataFromReg("SpNum2")
        txtSpNum3.Text = getdataFromReg("SpNum3")
        txtSpNum4.Text = getdataFromReg("SpNum4")
        txtSpNum5.Text = getdataFromReg("SpNum5")
        txtSpNum6.Text = getdataFromReg("SpNum6")
        txtTransNum.Text = getdataFromReg("SpNum7")
        txtGftLmt.Text = getdataFromReg("SpNum8")
        txtMoneyMS2.Text = getdataFromReg("SpNum11")
        txtMoneyMS3.Text = getdataFromReg("SpNum12")
        txtMoneyMS4.Text = getdataFromReg("SpNum13")
        txtMoneyMS5.Text = getdataFromReg("SpNum14")
        txtMoneyMS6.Text = getdataFromReg("SpNum15")
        txtMoneyMS3Dly.Text = getdataFromReg("SpNum12d")
        txtMoneyMS4Dly.Text = getdataFromReg("SpNum13d")
        txtMoneyMS5Dly.Text = getdataFromReg("SpNum14d")
        txtMoneyMS6Dly.Text = getdataFromReg("SpNum15d")
        ' txtOtransACC is read here from orngacc and again further down from txtOtransACC; the
        ' later assignment replaces this one, so the second key decides what is shown.
        txtOtransACC.Text = getdataFromReg("orngacc")
        txtOtransRem.Text = getdataFromReg("orngrem")
        txtOtransMP.Text = getdataFromReg("orngpay")
        txtTransNum2.Text = getdataFromReg("txtTransNum2")
        txtTransNum2Con.Text = getdataFromReg("txtTransNum2con")
        txtMonyMn.Text = getdataFromReg("txtMonyMn")
        txtTransNumP.Text = getdataFromReg("txtTransNumP")

        txtMonyMn365.Text = getdataFromReg("txtMonyMn365")
        txtTransNum2365.Text = getdataFromReg("txtTransNum2365")

        txtGetgft365.Text = getdataFromReg("txtGetgft365")
        txtLoopFSD365.Text = getdataFromReg("txtLoopFSD365")
        txtTransNum2365Gft.Text = getdataFromReg("txtTransNum2365Gft")
        txtVCForceMony365.Text = getdataFromReg("txtVCForceMony365")


        txtTransNum2365_n.Text = getdataFromReg("txtTransNum2365_n")
        cmbPrinter.Text = getdataFromReg("cmbPrinter")
        txtGetgft365_2.Text = getdataFromReg("txtGetgft365_2")
        txtGetgft365_f.Text = getdataFromReg("txtGetgft365_f")
        txtDelayInSC.Text = getdataFromReg("txtDelayInSC")
        txtTransP.Text = getdataFromReg("txtTransP")
        txtOnValue.Text = getdataFromReg("txtOnValue")
        txtTayerPass.Text = getdataFromReg("txtTayerPass")

        txtOCPass.Text = getdataFromReg("txtOCPass")
        txtOCchargeNum1.Text = getdataFromReg("txtOCchargeNum1")
        txtOCchargeNum2.Text = getdataFromReg("txtOCchargeNum2")
        txtOCchargeNum3.Text = getdataFromReg("txtOCchargeNum3")
        txtOCchargeNum4.Text = getdataFromReg("txtOCchargeNum4")
        txtOCchargeNum5.Text = getdataFromReg("txtOCchargeNum5")
        txtOCchargeNum6.Text = getdataFromReg("txtOCchargeNum6")
        txtOCTopValue.Text = getdataFromReg("txtOCTopValue")
        txtOCValue.Text = getdataFromReg("txtOCValue")
        txtOCSub.Text = getdataFromReg("txtOCSub")
        ' Checked takes the stored text through implicit conversion, so values written from
        ' Checked as True or False come back as the same Boolean.
        ckOCSub.Checked = getdataFromReg("ckOCSub")
        ckOCSubAuto.Checked = getdataFromReg("ckOCSubAuto")
        ckUseNextMain.Checked = getdataFromReg("ckUseNextMain")

        txtOCPassMaster.Text = getdataFromReg("txtOCPassMaster")
        txtOCMValue.Text = getdataFromReg("txtOCMValue")
        lblOCMMain.Text = getdataFromReg("lblOCMMain")
        txtOTyrPass.Text = getdataFromReg("txtOTyrPass")

        txtMacro1.Text = getdataFromReg("txtMacro1")
        txtMacro2.Text = getdataFromReg("txtMacro2")
        txtMacro3.Text = getdataFromReg("txtMacro3")
        txtMacro4.Text = getdataFromReg("txtMacro4")
        txtMacro5.Text = getdataFromReg("txtMacro5")
        txtMacro6.Text = getdataFromReg("txtMacro6")
        txtMacro7.Text = getdataFromReg("txtMacro7")
        txtMacro8.Text = getdataFromReg("txtMacro8")
        txtMacro9.Text = getdataFromReg("txtMacro9")
        txtMacro10.Text = getdataFromReg("txtMacro10")
        txtMacro11.Text = getdataFromReg("txtMacro11")
        txtMacro12.Text = getdataFromReg("txtMacro12")
        txtMacro13.Text = getdataFromReg("txtMacro13")
        txtMacro14.Text = getdataFromReg("txtMacro14")
        txtMacro15.Text = getdataFromReg("txtMacro15")
        txtMacro16.Text = getdataFromReg("txtMacro16")

        txtOCtopupDelay.Text = getdataFromReg("txtOCtopupDelay")
        txtOCtopupDelayM.Text = getdataFromReg("txtOCtopupDelayM")
        txtOCtopupDelayM2.Text = getdataFromReg("txtOCtopupDelayM2")
        lblOCMain.Text = getdataFromReg("lblOCMain")
        txtOCNextMain.Text = getdataFromReg("txtOCNextMain")
        lblTayerMain.Text = getdataFromReg("lblTayerMain")

        lblMain.Text = getdataFromReg("lblMain")

        ' Overwrites the value loaded from orngacc above.
        txtOtransACC.Text = getdataFromReg("txtOtransACC")
        txtEtsCashPass.Text = getdataFromReg("txtEtsCashPass")
        txtOCchargeNumOne.Text = getdataFromReg("txtOCchargeNumOne")
        txtOCTransferAll.Text = getdataFromReg("txtOCTransferAll")
        txtOCtopupDelayCash.Text = getdataFromReg("txtOCtopupDelayCash")
        txtDoOfferWithdraw1.Text = getdataFromReg("txtDoOfferWithdraw1")
        txtDoOfferWithdraw2.Text = getdataFromReg("txtDoOfferWithdraw2")
        txtSMStothisnumber.Text = getdataFromReg("txtSMStothisnumber")

        txtGboxMain.Text = getdataFromReg("txtGboxMain")
        txtGboxSub.Text = getdataFromReg("txtGboxSub")
        txtGboxQty.Text = getdataFromReg("txtGboxQty")

    End Sub

    ''' <summary>
    ''' Writes the form's settings back under the same keys GetDataFromRegNN reads. Guarded writes
    ''' run only when the box holds text, so a blank box leaves the earlier stored value alone.
    ''' Unguarded writes also store an empty text, so clearing such a box clears its stored value.
    ''' </summary>
    Private Sub SetDataInRegVCash()
        On Error Resume Next
        ' The password and wait entries are saved trimmed, and only when something is left after
        ' trimming, so a box holding only spaces keeps the old value.
        If txtPass.Text.Trim.Length > 0 Then savedataToReg("VC001", txtPass.Text.Trim)
        If txtPassEC.Text.Trim.Length > 0 Then savedataToReg("VC001EC", txtPassEC.Text.Trim)

        If txtwait.Text.Trim.Length > 0 Then savedataToReg("VC002", txtwait.Text.Trim)

        ' Saved trimmed and unconditionally, so an empty box stores an empty value.
        savedataToReg("VCms001", txtMS01.Text.Trim)
        savedataToReg("VCms004", txtPassMs.Text.Trim)
        savedataToReg("SpNum1", txtSpNum1.Text.Trim)
        savedataToReg("SpNum2", txtSpNum2.Text.Trim)
        savedataToReg("SpNum3", txtSpNum3.Text.Trim)
        savedataToReg("SpNum4", txtSpNum4.Text.Trim)
        savedataToReg("SpNum5", txtSpNum5.Text.Trim)
        savedataToReg("SpNum6", txtSpNum6.Text.Trim)
        savedataToReg("SpNum7", txtTransNum.Text.Trim)
        savedataToReg("txtTransNumP", txtTransNumP.Text.Trim)


        savedataToReg("SpNum8", txtGftLmt.Text.Trim)
        savedataToReg("SpNum9", txtMS02.Text.Trim)
        savedataToReg("SpNum11", txtMoneyMS2.Text.Trim)
        savedataToReg("SpNum12", txtMoneyMS3.Text.Trim)
        savedataToReg("SpNum13", txtMoneyMS4.Text.Trim)
        savedataToReg("SpNum14", txtMoneyMS5.Text.Trim)
        savedataToReg("SpNum15", txtMoneyMS6.Text.Trim)

        savedataToReg("SpNum12d", txtMoneyMS3Dly.Text.Trim)
        savedataToReg("SpNum13d", txtMoneyMS4Dly.Text.Trim)
        savedataToReg("SpNum14d", txtMoneyMS5Dly.Text.Trim)
        savedataToReg("SpNum15d", txtMoneyMS6Dly.Text.Trim)
        savedataToReg("txtTransNum2", txtTransNum2.Text.Trim)
        savedataToReg("txtTransNum2con", txtTransNum2Con.Text.Trim)
        savedataToReg("txtMonyMn", txtMonyMn.Text.Trim)

        savedataToReg("txtTransNum2365", txtTransNum2365.Text.Trim)
        savedataToReg("txtMonyMn365", txtMonyMn365.Text.Trim)

        savedataToReg("txtGetgft365", txtGetgft365.Text.Trim)
        savedataToReg("txtLoopFSD365", txtLoopFSD365.Text.Trim)
        savedataToReg("txtVCForceMony365", txtVCForceMony365.Text.Trim)
        savedataToReg("txtTransNum2365Gft", txtTransNum2365Gft.Text.Trim)

        savedataToReg("txtTransNum2365_n", txtTransNum2365_n.Text.Trim)
        savedataToReg("cmbPrinter", cmbPrinter.Text.Trim)
        savedataToReg("txtHn", txtHn.Text.Trim)
        savedataToReg("txtW", txtW.Text.Trim)
        savedataToReg("txtH", txtH.Text.Trim)
        savedataToReg("txtBar_x", txtBar_x.Text.Trim)
        savedataToReg("txtBar_H", txtBar_H.Text.Trim)
        savedataToReg("txtBar_y", txtBar_y.Text.Trim)
        savedataToReg("txtBar_tk", txtBar_tk.Text.Trim)
        savedataToReg("txtBar_tn", txtBar_tn.Text.Trim)

        savedataToReg("txtGetgft365_2", txtGetgft365_2.Text.Trim)
        savedataToReg("txtGetgft365_f", txtGetgft365_f.Text.Trim)
        savedataToReg("txtDelayInSC", txtDelayInSC.Text.Trim)
        ' USSD strings are saved untrimmed and only when non-empty, so spaces typed around them
        ' are kept and a blank box keeps its earlier value.
        If txtUssd.Text.Length > 0 Then savedataToReg("ussd01", txtUssd.Text)
        If txtUssdc2.Text.Length > 0 Then savedataToReg("ussd02", txtUssdc2.Text)
        If txtUssdc3.Text.Length > 0 Then savedataToReg("ussd03", txtUssdc3.Text)
        If txtUssdc4.Text.Length > 0 Then savedataToReg("ussd04", txtUssdc4.Text)
        If txtUssdc5.Text.Length > 0 Then savedataToReg("ussd05", txtUssdc5.Text)
        If txtUssdc6.Text.Length > 0 Then savedataToReg("ussd06", txtUssdc6.Text)
        If txtUssdc7.Text.Length > 0 Then savedataToReg("ussd07", txtUssdc7.Text)
        If txtUssdc8.Text.Length > 0 Then savedataToReg("ussd08", txtUssdc8.Text)
        If txtUssdc9.Text.Length > 0 Then savedataToReg("ussd09", txtUssdc9.Text)
        If txtUssdc10.Text.Length > 0 Then savedataToReg("ussd10", txtUssdc10.Text)
        If txtOtransACC.Text.Length > 0 Then savedataToReg("orngacc", txtOtransACC.Text)
        If txtOtransRem.Text.Length > 0 Then savedataToReg("orngrem", txtOtransRem.Text)
        If txtOtransMP.Text.Length > 0 Then savedataToReg("orngpay", txtOtransMP.Text)
        ' txtTransNum2, txtTransNumP, txtTransNum2Con and txtMonyMn were already saved trimmed
        ' above. When the box is not empty they are written again untrimmed, and this later call
        ' runs last: for a box holding 12 with a space on each side, the first call writes 12 and
        ' this one writes the padded text.
        If txtTransNum2.Text.Length > 0 Then savedataToReg("txtTransNum2", txtTransNum2.Text)
        If txtTransNumP.Text.Length > 0 Then savedataToReg("txtTransNumP", txtTransNumP.Text)
        If txtTransNum2Con.Text.Length > 0 Then savedataToReg("txtTransNum2con", txtTransNum2Con.Text)
        If txtMonyMn.Text.Length > 0 Then savedataToReg("txtMonyMn", txtMonyMn.Text)

        ' Check-box states are passed as Booleans; GetDataFromRegNN turns the stored text back
        ' into Checked.
        savedataToReg("ckTransP", ckTransP.Checked)

        savedataToReg("ckUseNextMain", ckUseNextMain.Checked)

        If txtTransP.Text.Length > 0 Then savedataToReg("txtTransP", txtTransP.Text)
        If txtOnValue.Text.Length > 0 Then savedataToReg("txtOnValue", txtOnValue.Text)

        ' From here on each value is written as typed, without trimming and without an empty
        ' check.
        savedataToReg("txtTayerPass", txtTayerPass.Text)

        savedataToReg("txtOCPass", txtOCPass.Text)
        savedataToReg("txtOCchargeNum1", txtOCchargeNum1.Text)
        savedataToReg("txtOCchargeNum2", txtOCchargeNum2.Text)
        savedataToReg("txtOCchargeNum3", txtOCchargeNum3.Text)
        savedataToReg("txtOCchargeNum4", txtOCchargeNum4.Text)
        savedataToReg("txtOCchargeNum5", txtOCchargeNum5.Text)
        savedataToReg("txtOCchargeNum6", txtOCchargeNum6.Text)
        savedataToReg("txtOCTopValue", txtOCTopValue.Text)
        savedataToReg("txtOCValue", txtOCValue.Text)
        savedataToReg("txtOCSub", txtOCSub.Text)
        savedataToReg("ckOCSub", ckOCSub.Checked)
        savedataToReg("ckOCSubAuto", ckOCSubAuto.Checked)

        savedataToReg("txtOCPassMaster", txtOCPassMaster.Text)
        savedataToReg("txtOCMValue", txtOCMValue.Text)
        savedataToReg("lblOCMMain", lblOCMMain.Text)

        savedataToReg("txtOTyrPass", txtOTyrPass.Text)
        savedataToReg("txtMacro1", txtMacro1.Text)
        savedataToReg("txtMacro2", txtMacro2.Text)
        savedataToReg("txtMacro3", txtMacro3.Text)
        savedataToReg("txtMacro4", txtMacro4.Text)
        savedataToReg("txtMacro5", txtMacro5.Text)
        savedataToReg("txtMacro6", txtMacro6.Text)
        savedataToReg("txtMacro7", txtMacro7.Text)
        savedataToReg("txtMacro8", txtMacro8.Text)
        savedataToReg("txtMacro9", txtMacro9.Text)
        savedataToReg("txtMacro10", txtMacro10.Text)
        savedataToReg("txtMacro11", txtMacro11.Text)
        savedataToReg("txtMacro12", txtMacro12.Text)
        savedataToReg("txtMacro13", txtMacro13.Text)
        savedataToReg("txtMacro14", txtMacro14.Text)
        savedataToReg("txtMacro15", txtMacro15.Text)
        savedataToReg("txtMacro16", txtMacro16.Text)

        savedataToReg("txtOCtopupDelay", txtOCtopupDelay.Text)
        savedataToReg("txtOCtopupDelayM", txtOCtopupDelayM.Text)
        savedataToReg("txtOCtopupDelayM2", txtOCtopupDelayM2.Text)
        savedataToReg("lblOCMain", lblOCMain.Text)
        savedataToReg("txtOCNextMain", txtOCNextMain.Text)
        savedataToReg("lblTayerMain", lblTayerMain.Text)
        savedataToReg("lblMain", lblMain.Text)

        savedataToReg("txtOtransACC", txtOtransACC.Text)
        savedataToReg("txtEtsCashPass", txtEtsCashPass.Text)
        savedataToReg("txtOCchargeNumOne", txtOCchargeNumOne.Text)
        savedataToReg("txtOCTransferAll", txtOCTransferAll.Text)
        savedataToReg("txtOCtopupDelayCash", txtOCtopupDelayCash.Text)
        savedataToReg("txtDoOfferWithdraw1", txtDoOfferWithdraw1.Text)
        savedataToReg("txtDoOfferWithdraw2", txtDoOfferWithdraw2.Text)
        savedataToReg("txtSMStothisnumber", txtSMStothisnumber.Text)

        savedataToReg("txtGboxMain", txtGboxMain.Text)
        savedataToReg("txtGboxSub", txtGboxSub.Text)
        savedataToReg("txtGboxQty", txtGboxQty.Text)
    End Sub

    ''' <summary>
    ''' Scans all Plug and Play devices through WMI. For each device whose name contains the marker,
    ''' it fills the next free port label and at once probes that modem. If chkStop is ticked when
    ''' the query returns, it leaves without probing.
    ''' </summary>
    Private Sub TryToConnect()
        On Error Resume Next
        Dim RetA As String
        Dim PName As String = ""
        Dim PLess As String

        Dim searcher As ManagementObjectSearcher = _
      New ManagementObjectSearcher("root\CIMV2", _
      "SELECT * FROM Win32_PnPEntity")

        ' searcher.Get runs the WMI query. The collection and searcher are disposed both on the
        ' stop path and at the normal end.
        Dim queryCollection As ManagementObjectCollection = searcher.Get()
        If chkStop.Checked = True Then
            queryCollection.Dispose()
            searcher.Dispose()
            Exit Sub
        End If

        For Each m As ManagementObject In queryCollection
            ' Once all six labels hold text there is no free slot, so the loop ends. The check
            ' runs before each device, so no device after the sixth match is looked at.
            If lblPort1.Text.Trim <> "" And lblPort2.Text.Trim <> "" And lblPort3.Text.Trim <> "" And lblPort4.Text.Trim <> "" And lblPort5.Text.Trim <> "" And lblPort6.Text.Trim <> "" Then
                Exit For
            End If

            ' Devices with no name are skipped; with On Error Resume Next, a property access that
            ' fails also just moves on.
            If m.Properties("name").Value <> Nothing Then
                If m.Properties("name").Value.ToString.Contains("ZTE NMEA Device") Then
                    PName = m.Properties("name").Value
                    RetA = PName

                    ' Cuts the marker, both parentheses and all spaces out of the name, leaving
                    ' the port name. A device named with the marker followed by (COM7) gives COM7.
                    RetA = RetA.Replace("ZTE NMEA Device", "")
                    RetA = RetA.Replace("(", "")
                    RetA = RetA.Replace(")", "")
                    RetA = RetA.Replace(" ", "")
                    PLess = RetA
                    ' In Visual Basic an empty string equals Nothing, so a name made only of the
                    ' marker, parentheses and spaces leaves nothing and is skipped.
                    If PLess <> Nothing Then
                        ' The first empty label takes the port. Each label is probed right after
                        ' it is filled, so a slow probe holds up the rest of the scan.
                        If lblPort1.Text.Trim = "" Then
                            lblPort1.Text = PLess
                            TryToIdntyThisModem(lblPort1)
                            ' DoEvents lets the form repaint the new label and its color and lets
                            ' a click on chkStop register before the next probe checks it.
                            Application.DoEvents()
                        ElseIf lblPort2.Text.Trim = "" Then
                            lblPort2.Text = PLess
                            TryToIdntyThisModem(lblPort2)
                        ElseIf lblPort3.Text.Trim = "" Then
                            lblPort3.Text = PLess
                            TryToIdntyThisModem(lblPort3)
                        ElseIf lblPort4.Text.Trim = "" Then
                            lblPort4.Text = PLess
                            TryToIdntyThisModem(lblPort4)
                        ElseIf lblPort5.Text.Trim = "" Then
                            lblPort5.Text = PLess
                            TryToIdntyThisModem(lblPort5)
                        ElseIf lblPort6.Text.Trim = "" Then
                            lblPort6.Text = PLess
                            TryToIdntyThisModem(lblPort6)
                        Else

                        End If

                        ' Runs after every match, whichever label was filled.
                        Application.DoEvents()
                    End If
                End If
            End If

        Next m
        queryCollection.Dispose()
        searcher.Dispose()
    End Sub


    ''' <summary>
    ''' Runs the same scan as TryToConnect but only fills the port labels. No modem is opened or
    ''' probed and chkStop is not consulted, so the labels fill as fast as WMI returns devices.
    ''' </summary>
    Private Sub TryToConnectFast()
        On Error Resume Next
        Dim RetA As String
        Dim PName As String = ""
        Dim PLess As String

        Dim searcher As ManagementObjectSearcher = _
      New ManagementObjectSearcher("root\CIMV2", _
      "SELECT * FROM Win32_PnPEntity")

        Dim queryCollection As ManagementObjectCollection = searcher.Get()

        For Each m As ManagementObject In queryCollection
            If lblPort1.Text.Trim <> "" And lblPort2.Text.Trim <> "" And lblPort3.Text.Trim <> "" And lblPort4.Text.Trim <> "" And lblPort5.Text.Trim <> "" And lblPort6.Text.Trim <> "" Then
                ' Unlike TryToConnect, a full set of six labels leaves the whole sub here rather
                ' than just the loop.
                Exit Sub
            End If

            If m.Properties("name").Value <> Nothing Then
                If m.Properties("name").Value.ToString.Contains("ZTE NMEA Device") Then
                    PName = m.Properties("name").Value
                    RetA = PName

                    RetA = RetA.Replace("ZTE NMEA Device", "")
                    RetA = RetA.Replace("(", "")
                    RetA = RetA.Replace(")", "")
                    RetA = RetA.Replace(" ", "")
                    PLess = RetA
                    ' As in TryToConnect, an empty result equals Nothing and is skipped.
                    If PLess <> Nothing Then
                        If lblPort1.Text.Trim = "" Then
                            lblPort1.Text = PLess
                        ElseIf lblPort2.Text.Trim = "" Then
                            lblPort2.Text = PLess
                        ElseIf lblPort3.Text.Trim = "" Then
                            lblPort3.Text = PLess
                        ElseIf lblPort4.Text.Trim = "" Then
                            lblPort4.Text = PLess
                        ElseIf lblPort5.Text.Trim = "" Then
                            lblPort5.Text = PLess
                        ElseIf lblPort6.Text.Trim = "" Then
                            lblPort6.Text = PLess
                        Else

                        End If

                        Application.DoEvents()
                    End If
                End If
            End If

        Next m
    End Sub
    ''' <summary>
    ''' Opens the port named in the given label, asks the modem for its subscriber identity and
    ''' colors the label by how the reply begins. EnableThisCheck is called for the label on any of
    ''' the three matches. Any error, such as a busy or missing port, jumps to L0, so the port is
    ''' still closed and disposed.
    ''' </summary>
    Private Sub TryToIdntyThisModem(ExxcNum As Label)
        On Error GoTo L0
        ' Checked before the port is opened, so ticking chkStop during a scan stops further
        ' probes.
        If chkStop.Checked = True Then Exit Sub
        Dim CPORT As String
        ' A new SerialPort is made on each call, so the IsOpen test below finds it closed. Only
        ' the port name is set; the other settings keep the SerialPort defaults.
        Dim SPort1 As SerialPort = New SerialPort()
        CPORT = ExxcNum.Text


        If SPort1.IsOpen Then
            SPort1.Close()
        End If
        SPort1.PortName = CPORT
        If Not SPort1.IsOpen Then
            SPort1.Open()
        End If
        ' White marks a port that opened; if no known prefix comes back, the label stays white.
        ExxcNum.ForeColor = Color.White
        ' AT+CFUN=1 asks for full modem function. WriteLine adds the port's NewLine after the vbCr
        ' given here.
        SPort1.WriteLine("AT+Cfun=1" + vbCr)
        Application.DoEvents()
        Thread.Sleep(400)
        ' AT+CPMS selects SIM storage, SM, for all three message storage areas.
        SPort1.WriteLine("AT+CPMS=" + """" + "SM" + """" + "," + """" + "SM" + """" + "," + """" + "SM" + """" + vbCr)
        Threading.Thread.Sleep(200)
        ' AT+CIMI asks for the IMSI. The waits of 400, 200 and 500 ms give about 1.1 seconds for
        ' replies to arrive before the read.
        SPort1.WriteLine("AT+CIMI" + vbCr)
        Application.DoEvents()
        Thread.Sleep(500)
        ' ReadExisting returns whatever is buffered, so replies to all three commands can be in
        ' this string, and a reply that comes later is missed.
        Dim ccData1 As String = SPort1.ReadExisting
        ' When txt205 holds 205 and the reply has at least two characters, the raw reply is put at
        ' the top of txtInfo, newest first.
        If Val(txt205.Text) = 205.0 And Len(ccData1) >= 2 Then
            txtInfo.Text = ccData1 & vbCrLf & txtInfo.Text
        End If
        ' The prefixes are tested in this order and the first match sets the color. The test looks
        ' for a reply line that starts with the prefix.
        If Regex.IsMatch(ccData1, "(?m)^60203") Then
            ExxcNum.ForeColor = Color.Green
            EnableThisCheck(ExxcNum)
        ElseIf Regex.IsMatch(ccData1, "(?m)^60201") Then
            ExxcNum.ForeColor = Color.Orange
            EnableThisCheck(ExxcNum)
        ElseIf Regex.IsMatch(ccData1, "(?m)^60202") Then
            ExxcNum.ForeColor = Color.Red
            EnableThisCheck(ExxcNum)
        Else

        End If
' Reached both after the color test and after any error, so Close and Dispose run whether or not
' the port ever opened.
L0:
        Application.DoEvents()

        SPort1.Close()
        SPort1.Dispose()
        SPort1 = Nothing
    End Sub


End Class
