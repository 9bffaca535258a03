' Stand-in for ComponentOne C1.Win.C1Command: a tab control and its pages (WinForms TabControl/TabPage),
' with the properties our designers set. Each page is reached by its own tab.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace C1.Win.C1Command
    Public Enum ButtonLookFlags
        Text
    End Enum
    Public Enum TabSizeModeEnum
        [Default] = 0
    End Enum
    Public Enum TabStyleEnum
        [Default] = 0
    End Enum

    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize

        Public Property SelectedTabBold As Boolean
        Public Property ShowSingleTab As Boolean = True
        Public Property TabsSpacing As Integer
        Public Property TabLook As ButtonLookFlags
        Public Property TabSizeMode As TabSizeModeEnum
        Public Property TabStyle As TabStyleEnum
        Public Property BorderStyle As BorderStyle

        ''' <summary>An index past the last page selects the last page.</summary>
        Public Shadows Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(value As Integer)
                MyBase.SelectedIndex = Math.Min(value, TabCount - 1)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage
    End Class
End Namespace
