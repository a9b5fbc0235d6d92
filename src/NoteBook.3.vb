Option Strict Off
Option Explicit On
Partial Public Class NoteBook
	Inherits System.Windows.Forms.Form
	
#Region "Property:Tree"
#End Region
#Region "Property:ckbSubFolders"
#End Region
End Class
