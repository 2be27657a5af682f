' Stand-in for the commercial control library that the designers use, which no registry serves.
' Each control is the WinForms control it stands for, with only the members the program uses.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Public Class Appearance
    Public Property BackColor As Color = Color.Empty
    Public Property ForeColor As Color = Color.Empty
End Class

Namespace Misc

    Public Class UltraButton
        Inherits Button
    End Class

    Public Class UltraGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraLabel
        Inherits Label

        Private m_objAppearance As New Appearance

        ' The label shows the back and fore colours of its appearance.
        Public Property Appearance As Appearance
            Get
                Return m_objAppearance
            End Get
            Set(ByVal value As Appearance)
                m_objAppearance = value
                If Not value.BackColor.IsEmpty Then BackColor = value.BackColor
                If Not value.ForeColor.IsEmpty Then ForeColor = value.ForeColor
            End Set
        End Property
    End Class

End Namespace

Namespace UltraWinEditors

    Public Class UltraCheckEditor
        Inherits CheckBox
    End Class

    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
