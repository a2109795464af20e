''' <summary>
''' The TSC label printer's library (TSPL commands through the printer's Windows driver).
''' </summary>
Module TscLib
    ''' <summary>
    ''' Declare with no charset keyword marshals every String here as ANSI text, and the DLL loads
    ''' at the first call, so a missing tsclib.dll throws DllNotFoundException there.
    ''' </summary>
    Public Declare Function openport Lib "tsclib.dll" (ByVal printerName As String) As Integer
    Public Declare Function closeport Lib "tsclib.dll" () As Integer
    Public Declare Function clearbuffer Lib "tsclib.dll" () As Integer
    ''' <summary>
    ''' Every setup value, numbers included, is passed as text.
    ''' </summary>
    Public Declare Function setup Lib "tsclib.dll" (ByVal width As String, ByVal height As String, ByVal speed As String, ByVal density As String, ByVal sensor As String, ByVal vertical As String, ByVal offset As String) As Integer
    Public Declare Function sendcommand Lib "tsclib.dll" (ByVal command As String) As Integer
    ''' <summary>
    ''' Unlike barcode, windowsfont takes position, height and styles as integers; only the face
    ''' name and content are strings.
    ''' </summary>
    Public Declare Function windowsfont Lib "tsclib.dll" (ByVal x As Integer, ByVal y As Integer, ByVal fontHeight As Integer, ByVal rotation As Integer, ByVal fontStyle As Integer, ByVal fontUnderline As Integer, ByVal faceName As String, ByVal content As String) As Integer
    Public Declare Function barcode Lib "tsclib.dll" (ByVal x As String, ByVal y As String, ByVal type As String, ByVal height As String, ByVal readable As String, ByVal rotation As String, ByVal narrow As String, ByVal wide As String, ByVal code As String) As Integer
    Public Declare Function printlabel Lib "tsclib.dll" (ByVal sets As String, ByVal copies As String) As Integer
End Module
