' Holds process-wide shared state: a declaration of the user32 mouse_event call with its flag
' constants, plus public module fields (date strings, points, rectangles, coordinates and
' late-bound Object slots) that any code in the project can read or overwrite without
' synchronization.
Imports System.Data.OleDb
Module ExpBrarorexA

	''' <summary>
	''' Every argument is passed as a 32-bit Integer, and dwFlags combines the constants below with
	''' Or.
	''' </summary>
	Public Declare Sub mouse_event Lib "user32" ( _
		ByVal dwFlags As Integer, _
		ByVal dx As Integer, _
		ByVal dy As Integer, _
		ByVal cButtons As Integer, _
		ByVal dwExtraInfo As Integer _
		)
	' 下面是mouse_event函数的dwFlags参数的可取值
	Public Const MOUSEEVENTF_MOVE = &H1 ' 模拟鼠标移动
	''' <summary>
	''' Press and release are separate flags, so a full left click needs LEFTDOWN and then LEFTUP,
	''' for example Or-ed together as &amp;H6.
	''' </summary>
	Public Const MOUSEEVENTF_LEFTDOWN = &H2 ' 模拟鼠标左键按下
	Public Const MOUSEEVENTF_LEFTUP = &H4 ' 模拟鼠标左键抬起
	Public Const MOUSEEVENTF_RIGHTDOWN = &H8 ' 模拟鼠标右键按下
	Public Const MOUSEEVENTF_MIDDLEDOWN = &H20 ' 模拟鼠标中键按下
	Public Const MOUSEEVENTF_MIDDLEUP = &H40 ' 模拟鼠标中键抬起
	Public Const MOUSEEVENTF_WHEEL = &H800 ' 模拟鼠标轮动
	''' <summary>
	''' With ABSOLUTE set, dx and dy are normalized screen coordinates from 0 to 65535 rather than
	''' relative moves, so 32768 is mid-screen.
	''' </summary>
	Public Const MOUSEEVENTF_ABSOLUTE = &H8000

	''' <summary>
	''' The body is empty, so calling PwdSet2 has no effect.
	''' </summary>
	Public Sub PwdSet2()

	End Sub
	Public MONTHSTR As String
	Public DATESTR As String
	Public YEARSTR As String
	Public RealDateStr As String
	Public RealDate As Date

	''' <summary>
	''' Point and Rectangle are structures, so these fields start zeroed and assignment copies them.
	''' </summary>
	Public pt01 As Point, pt02 As Point, pt03 As Point
	Public pts1 As Point, pts2 As Point, pts3 As Point
	Public Screen1 As Rectangle, Screen2 As Rectangle, Screen3 As Rectangle
	Public x1 As Integer, x2 As Integer, x3 As Integer
	Public y1 As Integer, y2 As Integer, y3 As Integer

	Public FlashObj As Object
	Public FlashSec As Object
	Public FlashObj2 As Object
	Public TimerClose As String
	Public SendKeyCode As String
	''' <summary>
	''' Declared with upper bound 10, so it has eleven slots, indices 0 through 10.
	''' </summary>
	Public BIGDES(10) As Object
	Public ShowOrNo01 As Object
	Public ShowOrNo02 As Object
	Public ShowOrNo03 As Object
	Public ShowOrNo04 As Object
	Public ShowOrNo05 As Object
	Public ShowOrNo06 As Object
	Public ShowOrNo07 As Object
	Public ShowOrNo08 As Object
	Public ShowOrNo09 As Object
	Public ShowOrNo10 As Object
	Public TutorStatus As String
	Public sHelpFile As String
	Public sStartupPath As String
	Public HelpCode As Object

	Public BIGLIN As Object

	Public CsA000 As String
	Public FaA000 As String
	Public BIGDESVAR As Object
End Module
