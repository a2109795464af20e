' Declares the controls of the frmUssd form as fields in one part of the class: labels, text
' boxes, buttons, tab pages and a list box. Each field is WithEvents, so methods in any part of
' the class can attach to its events with Handles clauses. Each is also Friend, so other code in
' the same assembly can read or set it. Every field stays Nothing until it is assigned, and
' Handles bindings take effect only once a control object is stored in the field.
Imports MySql.Data.MySqlClient
Imports System.Net.Sockets
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All parts of a partial class share one set of member names, so each control name here must
    ''' be unique across every part of frmUssd.
    ''' </summary>
    Friend WithEvents lblGiftV5 As System.Windows.Forms.Label
    Friend WithEvents lblGiftV6 As System.Windows.Forms.Label
    Friend WithEvents btnAutoVCnorm As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTransNum2 As System.Windows.Forms.TextBox
    Friend WithEvents btnTransGiftAuto As System.Windows.Forms.Button
    Friend WithEvents txtCashNextMaster As System.Windows.Forms.TextBox
    Friend WithEvents lblGifttotal6 As System.Windows.Forms.Label
    Friend WithEvents lblGifttotal5 As System.Windows.Forms.Label
    Friend WithEvents lblGifttotal4 As System.Windows.Forms.Label
    Friend WithEvents lblGifttotal3 As System.Windows.Forms.Label
    Friend WithEvents lblGifttotal2 As System.Windows.Forms.Label
    Friend WithEvents lblGifttotal1 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' From here on the type names are unqualified, so they resolve through the imported namespaces
    ''' in scope rather than a full path.
    ''' </summary>
    Friend WithEvents lblMainEC As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents btnAutoVCnormEC As Button
    Friend WithEvents txtCashNextMasterEC As TextBox
    Friend WithEvents txtMonyMnEC As TextBox
    Friend WithEvents btnGetBal2EC As Button
    Friend WithEvents Label38 As Label
    Friend WithEvents txtPassEC As TextBox
    ''' <summary>
    ''' A TabPage shows only the controls added to its Controls collection, and only after it is
    ''' added to a TabControl.
    ''' </summary>
    Friend WithEvents TabPage13 As TabPage
    Friend WithEvents Label41 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents btnAutoVCnormCon As Button
    Friend WithEvents Label44 As Label
    Friend WithEvents txtTransNum2Con As TextBox
    Friend WithEvents txtCashNextMasterCon As TextBox
    Friend WithEvents lblMainCon As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents txtMonyMnCon As TextBox
    Friend WithEvents btnGetBal2Con As Button
    Friend WithEvents lblCorrectNumber As Label
    Friend WithEvents txtArrayOut As TextBox
    Friend WithEvents TabPage14 As TabPage
    Friend WithEvents txtUssdP1 As TextBox
    Friend WithEvents btnRunPower As Button
    Friend WithEvents btnAutoSendPower As Button
    ''' <summary>
    ''' ListBox.Items holds entries as Object, so code reading them must convert each entry before
    ''' using it as text.
    ''' </summary>
    Friend WithEvents lstNumbersP As ListBox
    Friend WithEvents txtEnumsVCP As TextBox
    Friend WithEvents btnNextItemsP As Button
    Friend WithEvents Label45 As Label
    Friend WithEvents txtQtyDoneP As TextBox
    Friend WithEvents txtLoopSVCP As TextBox
    Friend WithEvents txtLoopFVCP As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents txtTransNumP As TextBox
    Friend WithEvents txtTempxxp As TextBox
    Friend WithEvents txtUssdP2 As TextBox
    Friend WithEvents btnRunPowe2 As Button
    Friend WithEvents txtReplyPower As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents txtTotalTransValP As TextBox
    Friend WithEvents btnTransValP As Button
    Friend WithEvents Label48 As Label
    Friend WithEvents txtTransMoneyP As TextBox
    ''' <summary>
    ''' A Handles clause on this button's Click works only because the field is declared WithEvents.
    ''' </summary>
    Friend WithEvents btnChangePass As Button
End Class
