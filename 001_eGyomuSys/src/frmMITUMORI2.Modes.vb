' Declares two private enums for this partial form class, holding its print-mode and setting-mode
' codes.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Imports PTSClass
Partial Public Class frmMITUMORI2
	Inherits System.Windows.Forms.Form
#Region "印刷モード定数体"
	''' <summary>
	''' Each member has an explicit value, so reordering members leaves their integers unchanged.
	''' </summary>
	Private Enum PrtMode
		DATA = 0
		FOOTER = 1
		SPACE = 2
		HEADER = 3
		FINISH = 4
		START = 5
	End Enum
#End Region
#Region "設定モード定数体"
	Private Enum SetMode
		MITUMORI = 0
		ZMASTER = 1
	End Enum
#End Region
End Class
