' Declares an ImageList field on the NoteBook form's partial class.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Public Class NoteBook
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' WithEvents lets methods use Handles clauses to receive this ImageList's events.
	''' </summary>
	Public WithEvents ImageList As System.Windows.Forms.ImageList
End Class
