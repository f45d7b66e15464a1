''' <summary>
''' Stand-in for the dialog that offers a third-party keyword plug-in (an advertisement) on a first
''' launch. It only shows a blank dialog that the user closes; nothing is offered or installed.
''' </summary>
Public Class JWord
    Inherits System.Windows.Forms.Form
End Class
